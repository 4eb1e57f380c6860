' Runs the RALTEVIA gypsum evaluation for one recommendation scenario. loadResults pulls the soil
' texture ID and eight lab analyte values from the scenario, and calculateModel copies them into
' one shared clsGypsum object. updateAnalyte then writes that object's gypsum amount, class and
' status values back through the scenario. The calls depend on each other in that order, since
' calculateModel reads only the fields loadResults fills and updateAnalyte reads only what is on
' clsGypsum. The raw inputs stay readable through the AnalyteResult properties, and the
' calculation object through RALTEVIAGypsum.
Imports SoilMate.Recommendation
Imports SoilMate.Data
Namespace EvaluationModel
Public Class EvaluationModelRALTEVIAGypsum
    Implements IEvaluationModel


    Private m_localRecommendationEvaluationScenario As localRecommendationEvaluationScenario
    Private m_RALTEVIASoilTextureID As Long
    ''' <summary>
    ''' The analyte fields have no declared type, so they hold Object; an absent or unreadable
    ''' analyte is kept as Nothing rather than zero (see getAnalyteValue).
    ''' </summary>
    Private m_AnalyteResultOC
    Private m_AnalyteResultEC
    Private m_AnalyteResultECEC
    Private m_AnalyteResultCAMG
    Private m_AnalyteResultESP
    Private m_AnalyteResultEMP
    Private m_AnalyteResultEXMG
    Private m_AnalyteResultEXNA
    Private m_RALTEVIAGypsum As New clsGypsum
    Private m_dataUtil As New SoilMate.Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
    End Sub

    Public ReadOnly Property AnalyteResultOC()
        Get
            Return m_AnalyteResultOC
        End Get
    End Property

    Public ReadOnly Property AnalyteResultEC()
        Get
            Return m_AnalyteResultEC
        End Get
    End Property

    Public ReadOnly Property AnalyteResultECEC()
        Get
            Return m_AnalyteResultECEC
        End Get
    End Property

    Public ReadOnly Property AnalyteResultCAMG()
        Get
            Return m_AnalyteResultCAMG
        End Get
    End Property

    Public ReadOnly Property AnalyteResultESP()
        Get
            Return m_AnalyteResultESP
        End Get
    End Property

    Public ReadOnly Property AnalyteResultEMP()
        Get
            Return m_AnalyteResultEMP
        End Get
    End Property

    Public ReadOnly Property AnalyteResultEXMG()
        Get
            Return m_AnalyteResultEXMG
        End Get
    End Property

    Public ReadOnly Property AnalyteResultEXNA()
        Get
            Return m_AnalyteResultEXNA
        End Get
    End Property

    Public Function SoilTextureText() As String
        ' The lookup uses the raw texture ID, not the halved value given to clsGypsum, and the ID
        ' is 0 until loadResults has run.
        SoilTextureText = m_dataUtil.getRefText("Ref_RALTEVIASoilTexture", m_RALTEVIASoilTextureID)
    End Function

    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        ' With Resume Next, a failing assignment shows the message and execution continues with
        ' the following assignment, so one bad input does not stop the rest from being copied.
        On Error GoTo ErrorHandler
        With m_RALTEVIAGypsum
            ' The stored texture ID is halved with floating division before clsGypsum sees it,
            ' e.g. ID 5 gives 2.5 and ID 4 gives 2.
            .TEX_LAB = (m_RALTEVIASoilTextureID / 2)
            .OC_LAB = m_AnalyteResultOC
            .EC_LAB = m_AnalyteResultEC
            .ECEC_LAB = m_AnalyteResultECEC
            .CAMG_LAB = m_AnalyteResultCAMG
            .ESP_LAB = m_AnalyteResultESP
            .EMP_LAB = m_AnalyteResultEMP
            .EXMG_LAB = m_AnalyteResultEXMG
            .EXNA_LAB = m_AnalyteResultEXNA
        End With

        Exit Sub
ErrorHandler:
        MsgBox("Unacceptable Data - GYPSUM")
        Resume Next
    End Sub

    Public Sub updateAnalyte(ByVal analyteUpdateMode As AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        Dim dtEvaluationAnalyteEvalModel As DataTable

        dtEvaluationAnalyteEvalModel = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.Evaluation.dtEvaluationAnalyteEvalModel

        ' RALTEVIA GYPSUM - SSCLASS
        If m_RALTEVIAGypsum.GYPSUM Is Nothing Then Exit Sub
        ' Nothing is written while clsGypsum has no GYPSUM value. When writing, SSCLASS goes in
        ' the fourth argument, and GYPSUM goes in the fifth as a whole-number string, e.g. 2.6
        ' becomes "3".
        With m_localRecommendationEvaluationScenario
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_Gypsum, EvalModelParameters.SSClass_RESULT, m_RALTEVIAGypsum.SSCLASS)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_Gypsum, EvalModelParameters.Gypsum_RESULT, , Format(m_RALTEVIAGypsum.GYPSUM, "0"))
            ' ECEC, Ca/Mg, ExMg and ExNa are passed with only mode, model and parameter, while ESP
            ' and EMP also carry the status values clsGypsum holds.
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_Gypsum, EvalModelParameters.ECEC_LAB)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_Gypsum, EvalModelParameters.CaMg_LAB)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_Gypsum, EvalModelParameters.ESP_LAB, m_RALTEVIAGypsum.ESPSTATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_Gypsum, EvalModelParameters.EMP_LAB, m_RALTEVIAGypsum.EMPSTATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_Gypsum, EvalModelParameters.ExMg_LAB)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_Gypsum, EvalModelParameters.ExNa_LAB)

        End With

    End Sub

    ''' <summary>
    ''' Returns the same calculation object as the RALTEVIAGypsum property.
    ''' </summary>
    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return m_RALTEVIAGypsum
    End Function

    Public ReadOnly Property RALTEVIAGypsum() As clsGypsum
        Get
            Return m_RALTEVIAGypsum
        End Get
    End Property


    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        Try
            ' Only a failure while reading the texture ID can make this return False, because
            ' getAnalyteValue catches its own errors; convLong is given 0 as its fallback.
            m_RALTEVIASoilTextureID = DataUtil.convLong(m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTest.labTestRALTEVIASoil.RALTEVIASoilTextureID, 0)
            m_AnalyteResultOC = getAnalyteValue(EvalModelParameters.OC_LAB)
            m_AnalyteResultEC = getAnalyteValue(EvalModelParameters.EC_LAB)
            m_AnalyteResultECEC = getAnalyteValue(EvalModelParameters.ECEC_LAB)
            m_AnalyteResultCAMG = getAnalyteValue(EvalModelParameters.CaMg_LAB)
            m_AnalyteResultESP = getAnalyteValue(EvalModelParameters.ESP_LAB)
            m_AnalyteResultEMP = getAnalyteValue(EvalModelParameters.EMP_LAB)
            m_AnalyteResultEXMG = getAnalyteValue(EvalModelParameters.ExMg_LAB)
            m_AnalyteResultEXNA = getAnalyteValue(EvalModelParameters.ExNa_LAB)
        Catch
            Return False
        End Try
        Return True

    End Function

    Private Function getAnalyteValue(ByVal evalModelParameter As EvalModelParameters)
        Try
            ' Any exception from the scenario lookup yields Nothing as well, so a missing analyte
            ' never stops loadResults.
            getAnalyteValue = DataUtil.NullableDoubleToNull(m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getAnalyteValue(EvalModels.RALTEVIA_Gypsum, evalModelParameter))
        Catch
            getAnalyteValue = Nothing
        End Try
    End Function


End Class
End Namespace
