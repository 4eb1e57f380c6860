' Feeds one evaluation scenario's lab analyte results and crop age into a clsCottonPT object and
' reads its per-analyte status ranges back out. loadResults pulls fourteen analyte values from the
' scenario into private fields and works out days after sowing. calculateModel copies those fields
' into the model, and getProperties runs calculateModel and turns selected ANALYTE_STATUS entries
' into display rows. updateAnalyte writes the model's status IDs back to the scenario. The model
' object is created once and kept for the life of this instance, so every step works on the same
' shared state. loadResults must run before calculateModel, or every input passed on is zero.
Namespace EvaluationModel
Public Class EvaluationModelSMPTNPlanNCotton
    Implements IEvaluationModel

    ''' <summary>
    ''' Every date and lab value is read through this scenario, and updateAnalyte writes to it. A
    ''' missing link in the chain down to localRecommendationSoilMate raises an exception that each
    ''' caller handles differently: a message, a False result, or a zero.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario

    ''' <summary>
    ''' Only stores the scenario; no value is read until loadResults is called.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
    End Sub

    Private m_PlantWeight As Double
    ''' <summary>
    ''' Filled only by loadResults, each is 0 when the scenario has no value or the lookup fails, so
    ''' a 0 here cannot be told apart from a measured zero.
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
    ''' Set by loadResults from the lab test's sample date and again by calculateModel from the
    ''' recommendation's sample date, so whichever ran last decides the value. A sample taken before
    ''' planting gives a negative count.
    ''' </summary>
    Private m_DAS As Integer
    ''' <summary>
    ''' A single model instance for this object's lifetime; objectEvalModel hands out this same
    ''' reference, so holders see every later input and status change.
    ''' </summary>
    Private m_CotNPT As New clsCottonPT
    Private m_dataUtil As New SoilMate.Data.DataUtil


    ''' <summary>
    ''' These read-only properties expose the fields as they stand: the analyte values change only
    ''' in loadResults, while DaysAfterSowing also changes in calculateModel.
    ''' </summary>
    Public ReadOnly Property DaysAfterSowing As Integer
        Get
            Return m_DAS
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



    ''' <summary>
    ''' Copies all fourteen loaded lab values into the model and sets its DaysAfterSowing. It reads
    ''' only the two dates from the scenario, so loadResults must have run first.
    ''' </summary>
    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        ' With On Error and Resume Next, each failing statement shows the message box and
        ' execution carries on with the following statement, so several failures give several
        ' boxes and the method never throws.
        On Error GoTo L0

        With m_CotNPT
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


            ' DateDiff by day counts the sample date minus the planting date, so a sample 45 days
            ' after planting gives 45. If either date is empty, .Value throws, the handler resumes
            ' at the next line, and the model receives the previous m_DAS instead.
            m_DAS = DateDiff(DateInterval.Day, m_localRecommendationEvaluationScenario.localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.PlantingDate.Value, m_localRecommendationEvaluationScenario.localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.SampleDate.Value)
            .DaysAfterSowing = m_DAS
        End With


        ' Keeps the normal path from falling into the error handler below.
        Exit Sub

L0:
        MsgBox("Unacceptable Data - PTCottonN")
        Resume Next
    End Sub

    ''' <summary>
    ''' Writes status IDs for thirteen analytes back to the scenario; NO3 is the one loaded analyte
    ''' not written. It does not call calculateModel, so the statuses are whatever m_CotNPT holds at
    ''' that moment.
    ''' </summary>
    Public Sub updateAnalyte(ByVal analyteUpdateMode As SoilMate.Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte

        Try
            ' Fills DaysAfterSowing only while it is still empty, so a value already set by
            ' calculateModel is kept. A failure here stops the method before any analyte is
            ' updated.
            If Not m_CotNPT.DaysAfterSowing.HasValue Then
                m_CotNPT.DaysAfterSowing = DateDiff(DateInterval.Day, m_localRecommendationEvaluationScenario.localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.PlantingDate.Value, m_localRecommendationEvaluationScenario.localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.SampleDate.Value)
            End If
        Catch ex As Exception
            MsgBox("An error encountered determining the 'Days After Sowing' variable. - PTCottonN")
            Exit Sub
        End Try

        With m_localRecommendationEvaluationScenario

            ' ANALYTE_STATUS indices pair with parameters as N 11, P 3, K 4, S 9, Ca 12, Mg 13, Na
            ' 14, Cl 15, Cu 16, Zn 17, Mn 18, Fe 6, B 19. getProperties uses the same indices, so
            ' a changed mapping must be changed in both places.
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.N_LAB, m_CotNPT.ANALYTE_STATUS(11).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.P_LAB, m_CotNPT.ANALYTE_STATUS(3).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.K_LAB, m_CotNPT.ANALYTE_STATUS(4).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.S_LAB, m_CotNPT.ANALYTE_STATUS(9).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.Ca_LAB, m_CotNPT.ANALYTE_STATUS(12).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.Mg_LAB, m_CotNPT.ANALYTE_STATUS(13).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.Na_LAB, m_CotNPT.ANALYTE_STATUS(14).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.Cl_LAB, m_CotNPT.ANALYTE_STATUS(15).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.Cu_LAB, m_CotNPT.ANALYTE_STATUS(16).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.Zn_LAB, m_CotNPT.ANALYTE_STATUS(17).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.Mn_LAB, m_CotNPT.ANALYTE_STATUS(18).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.Fe_LAB, m_CotNPT.ANALYTE_STATUS(6).StatusID)
            .updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_NPlanNCottonPT, Recommendation.EvalModelParameters.B_LAB, m_CotNPT.ANALYTE_STATUS(19).StatusID)
        End With

    End Sub

    ''' <summary>
    ''' Returns the live model instance rather than a copy.
    ''' </summary>
    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return m_CotNPT
    End Function

    ''' <summary>
    ''' Returns False on the first exception. Fields set before it keep their new values, and m_DAS
    ''' keeps its old one. A single missing analyte never causes False, because getAnalyteValue
    ''' turns it into 0.
    ''' </summary>
    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        Try
            ' Fetched first so its SampleDate can be used for m_DAS; if the scenario has no lab
            ' test, reading SampleDate below throws and the method returns False.
            Dim LabTest As SoilMate.Data.LabTest = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.LabTest

            m_AnalyteResultN = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.N_LAB)
            m_AnalyteResultP = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.P_LAB)
            m_AnalyteResultK = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.K_LAB)
            m_AnalyteResultS = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.S_LAB)
            m_AnalyteResultCa = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.Ca_LAB)
            m_AnalyteResultMg = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.Mg_LAB)
            m_AnalyteResultNa = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.Na_LAB)
            m_AnalyteResultCl = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.Cl_LAB)
            m_AnalyteResultCu = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.Cu_LAB)
            m_AnalyteResultZn = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.Zn_LAB)
            m_AnalyteResultMn = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.Mn_LAB)
            m_AnalyteResultFe = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.Fe_LAB)
            m_AnalyteResultB = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.B_LAB)
            m_AnalyteResultNO3 = getAnalyteValue(SoilMate.Recommendation.EvalModelParameters.NO3_LAB)

            m_DAS = DateDiff(DateInterval.Day, m_localRecommendationEvaluationScenario.localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.PlantingDate.Value, LabTest.SampleDate)

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Looks the value up for this model and parameter with Nothing as the third argument, then
    ''' converts it with a default of 0. A missing value and any lookup failure therefore both come
    ''' back as 0.
    ''' </summary>
    Private Function getAnalyteValue(ByVal evalModelParameter As SoilMate.Recommendation.EvalModelParameters) As Double
        Try
            Dim val As Object =
                m_localRecommendationEvaluationScenario.localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNCottonPT, evalModelParameter, Nothing)

            Return SoilMate.Data.DataUtil.getNullableDouble(val, 0)
        Catch ex As Exception
            Return 0
        End Try
    End Function



    Public Function getProperties() As System.Collections.Generic.List(Of EvalModelPropertyPlus)
        Try
            ' Runs calculateModel first, so the model holds the current inputs before its
            ' ANALYTE_STATUS entries are read.
            calculateModel()

            Dim myCollection As New List(Of EvalModelPropertyPlus)

            ' m_DAS is an Integer, so the "0.0" format always ends in .0 (45 becomes 45.0); this
            ' row carries no range.
            myCollection.Add(New EvalModelPropertyPlus(New EvalModelProperty("Days After Sowing", "", "days"), m_DAS.ToString("0.0"), ""))

            Dim myItem As New clsCottonPT.CotNRange

            ' Rows follow the order N, P, K, S, Ca, Mg, Na in percent, then Mn, Cu, Zn, Fe, B in
            ' mg/kg. Cl (index 15) has no row even though updateAnalyte writes its status.
            myItem = m_CotNPT.ANALYTE_STATUS(11)
            addToProperty(myCollection, myItem)

            myItem = m_CotNPT.ANALYTE_STATUS(3)
            addToProperty(myCollection, myItem)

            myItem = m_CotNPT.ANALYTE_STATUS(4)
            addToProperty(myCollection, myItem)

            myItem = m_CotNPT.ANALYTE_STATUS(9)
            addToProperty(myCollection, myItem)

            myItem = m_CotNPT.ANALYTE_STATUS(12)
            addToProperty(myCollection, myItem)

            myItem = m_CotNPT.ANALYTE_STATUS(13)
            addToProperty(myCollection, myItem)

            myItem = m_CotNPT.ANALYTE_STATUS(14)
            addToProperty(myCollection, myItem)


            myItem = m_CotNPT.ANALYTE_STATUS(18)
            addToProperty(myCollection, myItem, "mg/kg")

            myItem = m_CotNPT.ANALYTE_STATUS(16)
            addToProperty(myCollection, myItem, "mg/kg")

            myItem = m_CotNPT.ANALYTE_STATUS(17)
            addToProperty(myCollection, myItem, "mg/kg")

            myItem = m_CotNPT.ANALYTE_STATUS(6)
            addToProperty(myCollection, myItem, "mg/kg")

            myItem = m_CotNPT.ANALYTE_STATUS(19)
            addToProperty(myCollection, myItem, "mg/kg")

            Return myCollection

        Catch ex As Exception
            ' Any failure, including one inside addToProperty, yields Nothing rather than a
            ' partial list, so callers must check for it.
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Builds one row named by AnalyteCode, with Middle as its value and the given unit (percent
    ''' unless stated), plus lower and upper bounds rounded to two decimals.
    ''' </summary>
    Public Sub addToProperty(ByVal myCollection As List(Of EvalModelPropertyPlus), ByVal myRange As clsCottonPT.CotNRange, Optional ByVal myUnit As String = "%")
        ' Math.Round on a Decimal rounds halves to even by default, so 1.005 becomes 1.00 and
        ' 1.015 becomes 1.02. A bound that CDec cannot convert throws, and getProperties turns
        ' that into Nothing.
        myCollection.Add(New EvalModelPropertyPlus(New EvalModelProperty(myRange.AnalyteCode, myRange.Middle, myUnit), Math.Round(CDec(myRange.Lower), 2), Math.Round(CDec(myRange.Upper), 2)))
    End Sub
End Class

End Namespace
