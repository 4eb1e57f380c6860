' Runs the RALTEVIA lime evaluation for one scenario and target pH. The constructor captures
' gravel percent and organic carbon, and loadResults reads the texture ID and lab pH.
' calculateModel feeds all of these into a shared clsLime object along with an NV-of-lime value.
' That value comes from a saved setting when one exists, and otherwise from clsLime itself through
' getNVOfLime, which also records clsLime's buffer capacity. updateAnalyte writes the lime amount
' and pH status back through the scenario.
Imports SoilMate.Recommendation
Imports SoilMate.Data
Namespace EvaluationModel
Public Class EvaluationModelRALTEVIALime
    Implements IEvaluationModel


    Private m_localRecommendationEvaluationScenario As localRecommendationEvaluationScenario

    Private m_RALTEVIASoilTextureID As Long
    ''' <summary>
    ''' This field is public and is read at every calculation, so changing it after construction
    ''' affects the next calculateModel or getNVOfLime call.
    ''' </summary>
    Public pHDesired As Double
    Private m_AnalyteResultPH As Double
    Private m_RALTEVIALime As New clsLime

    Private m_dataUtil As New SoilMate.Data.DataUtil

    Private m_OC As Double
    Private m_Gravel As Double
    Private m_NVOfLime As Double
    Private m_bufferCapacity As Double
    ''' <summary>
    ''' This is the lime amount that calculateModel hands to getNVOfLime; it stays 0 unless set
    ''' through tmpLime first.
    ''' </summary>
    Private m_tmpLime As Double
    ''' <summary>
    ''' OC_1 and OC_2 are lab analyte IDs passed to getLabTestAnalyte, and OC_2 serves as the
    ''' fallback.
    ''' </summary>
    Private Const OC_1 = 6
    Private Const OC_2 = 202

    Public Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario, ByVal pHDesired As Double)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
        Me.pHDesired = pHDesired
        Try
            ' Any failure reaching the lab test's soil record leaves gravel at 0 instead of
            ' failing construction.
            m_Gravel = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTest.labTestRALTEVIASoil.GravelPercent
        Catch ex As Exception
            m_Gravel = 0
        End Try

        ' Organic carbon comes from OC_1 when it has a value. OC_2 is tried when OC_1 exists but
        ' is empty. m_OC stays 0 when neither supplies a value.
        If Not m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getLabTestAnalyte(OC_1) Is Nothing Then
            If m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getLabTestAnalyte(OC_1).ResultValue.HasValue Then
                m_OC = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getLabTestAnalyte(OC_1).ResultValue.Value
            ElseIf Not m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getLabTestAnalyte(OC_2) Is Nothing AndAlso m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getLabTestAnalyte(OC_2).ResultValue.HasValue Then
                m_OC = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getLabTestAnalyte(OC_2).ResultValue.Value
            End If

        End If
    End Sub

    Public Property tmpLime() As Double
        Get
            Return m_tmpLime
        End Get
        Set(ByVal value As Double)
            m_tmpLime = value
        End Set
    End Property

    Public Property NVofLime() As Double
        Get
            Return m_NVOfLime
        End Get
        Set(ByVal value As Double)
            m_NVOfLime = value
        End Set
    End Property

    Public Property Gravel() As Double
        Get
            Return m_Gravel
        End Get
        Set(ByVal value As Double)
            m_Gravel = value
        End Set
    End Property

    Public Property OC() As Double
        Get
            Return m_OC
        End Get
        Set(ByVal value As Double)
            m_OC = value
        End Set
    End Property

    Public ReadOnly Property AnalyteResultPH() As Double
        Get
            AnalyteResultPH = m_AnalyteResultPH
        End Get
    End Property

    Public ReadOnly Property BufferCapacity() As Double
        Get
            BufferCapacity = m_bufferCapacity
        End Get
    End Property

    Public Function SoilTextureText() As String
        SoilTextureText = m_dataUtil.getRefText("Ref_RALTEVIASoilTexture", m_RALTEVIASoilTextureID)
    End Function

    Public Function getNVOfLime(ByVal myLime As Double) As Double
        ' A non-empty value saved for this application under the option form's section overrides
        ' the calculation, and a non-numeric saved string gives 0. This branch leaves clsLime
        ' untouched, so buffer capacity is not refreshed here.
        If GetSetting(ApplicationTitle, "frmEvalModelRALTEVIALime", "NVofLime", "") <> "" Then
            ' Comes from the option form
            Try
                m_NVOfLime = GetSetting(ApplicationTitle, "frmEvalModelRALTEVIALime", "NVofLime", "")
            Catch ex As Exception
                m_NVOfLime = 0
            End Try
        Else
            ' Without an override, every input is set on clsLime before asking it, so the result
            ' uses current gravel and OC even though calculateModel assigns Gravel only after this
            ' call returns.
            With m_RALTEVIALime
                .TEX_LAB = (m_RALTEVIASoilTextureID / 2)
                .PH_LAB = m_AnalyteResultPH
                .PH_DES = pHDesired
                .OC = m_OC
                .Gravel = m_Gravel
                m_bufferCapacity = .BC
            End With
            m_NVOfLime = m_RALTEVIALime.getNVofLime(myLime)
        End If
        getNVOfLime = m_NVOfLime
    End Function


    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        ' With Resume Next, a failed assignment shows the message and the remaining inputs are
        ' still assigned.
        On Error GoTo ErrorHandler
        With m_RALTEVIALime
            ' Texture is halved here as in getNVOfLime, e.g. ID 7 gives 3.5.
            .TEX_LAB = (m_RALTEVIASoilTextureID / 2)
            .PH_LAB = m_AnalyteResultPH
            .PH_DES = pHDesired
            .OC = m_OC
            .NVofLime = getNVOfLime(m_tmpLime)
            .Gravel = m_Gravel
            ' BC is read after every input, Gravel included, is set, which also refreshes buffer
            ' capacity when the saved-setting branch skipped it.
            m_bufferCapacity = .BC
        End With
        Exit Sub
ErrorHandler:
        MsgBox("Unacceptable Data - Lime")
        Resume Next
    End Sub

    Public Sub updateAnalyte(ByVal analyteUpdateMode As AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        ' RALTEVIA LIME - LIME
        With m_localRecommendationEvaluationScenario
            ' There is no guard on an empty result here. LIME goes in the fifth argument as a
            ' one-decimal string, e.g. 2.34 gives "2.3", and the pH status goes in the fourth.
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_Lime, EvalModelParameters.Lime_RESULT, , Format(m_RALTEVIALime.LIME, "0.0"))
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_Lime, EvalModelParameters.pH_LAB, m_RALTEVIALime.PHSTATUS)
        End With

    End Sub

    ''' <summary>
    ''' Always returns Nothing; the lime calculation object is available through RALTEVIALime.
    ''' </summary>
    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return Nothing
    End Function

    Public ReadOnly Property RALTEVIALime() As clsLime
        Get
            Return m_RALTEVIALime
        End Get
    End Property

    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        Try
            m_RALTEVIASoilTextureID = DataUtil.convLong(m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTest.labTestRALTEVIASoil.RALTEVIASoilTextureID, 0)
            ' This returns False only if reading the texture ID throws; a missing pH is not
            ' treated as an error.
            m_AnalyteResultPH = getAnalyteValue(EvalModelParameters.pH_LAB)
        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function

    Private Function getAnalyteValue(ByVal evalModelParameter As EvalModelParameters) As Double
        Try
            ' A missing or unreadable pH becomes 0 rather than Nothing, so calculateModel always
            ' receives a number.
            getAnalyteValue = DataUtil.getNullableDouble(m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getAnalyteValue(EvalModels.RALTEVIA_Lime, evalModelParameter), 0)
        Catch ex As Exception
            getAnalyteValue = 0
        End Try
    End Function

End Class
End Namespace
