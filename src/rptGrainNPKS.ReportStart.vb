' Fills an ActiveReports grain nitrogen, phosphorus, potassium and sulfur report for one soil test
' recommendation. The constructor stores the recommendation, its SoilMate part and its first
' evaluation, then loads and calculates the N planning model. The ReportStart handler reads that
' calculated model later, so the constructor must run first. The handler sets the page, fills
' header fields, then looks up the grain parameter row for this recommendation. Only when that row
' exists does it build and run a second grain model and print the P, K and S rates, yield and
' protein or oil targets, and the N budget.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Data

Imports System.Data.Linq

Partial Public Class rptGrainNPKS
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region " ActiveReports Designer generated code "

#End Region

    Private m_dataUtil As New SoilMate.Data.DataUtil

    Private _propertyFind As String = ""
    Private m_hasDisclaimer As Boolean = False


    ''' <summary>
    ''' Crop IDs compared against the evaluation's CropID to decide whether the target rows show oil
    ''' or protein.
    ''' </summary>
    Private Enum GRAIN_CROP_TYPE As Integer
        Canola = 6
        WACanola = 252
    End Enum

    ''' <summary>
    ''' Requires the recommendation to hold at least one evaluation, because index 0 is read without
    ''' a check.
    ''' </summary>
    Public Sub New(ByVal plocalRecommendation As SoilMate.Recommendation.localRecommendation, _
                   ByVal pWidth As Single)
        MyBase.New()

        'This call is required by the ActiveReports designer.
        InitializeComponent()

        m_localRecommendation = plocalRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        m_localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(0)

        ' Calculating here, not in ReportStart, means a model failure surfaces when the report is
        ' constructed. It also means SMN, RC, SMC, MC, GND and CNR are ready before any field is
        ' filled.
        m_evaluationModelSMNPlanNGrain = m_localRecommendationEvaluation.Extra.loadEvaluationModel(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNGrain)
        m_evaluationModelSMNPlanNGrain.calculateModel()

    End Sub

    ''' <summary>
    ''' Runs once when the report starts rendering and writes every data-driven text box; fields in
    ''' the grain block keep their designer text when no grain row is found.
    ''' </summary>
    Private Sub rptWABAcreGrain_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Set the printer properties.
        Me.Document.Printer.PrinterName = ""
        ' Paper size and orientation are set before any content is laid out, so the page is always
        ' A4 portrait.
        Me.Document.Printer.PaperKind = System.Drawing.Printing.PaperKind.A4

        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait

        ''Print Header
        Dim interpretationDateTime As Date = m_localRecommendation.Recommendation.DateModified

        ' The adviser is loaded from the global current-user ID only to get the work phone; the
        ' printed name comes straight from the global name.
        Dim cur_adviser As New Data.Adviser
        cur_adviser.loadDetail(Data.EditModes.Edit, modMain.g_currentUserAdviserID)


        Dim soilTestBatch As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)
        soilTestBatch.loadDetail(Data.EditModes.Edit, m_localRecommendationSoilMate.LabTestID)

        Me.text_TradingName.Text = m_localRecommendationEvaluation.TradingName
        Me.text_Paddock.Text = m_localRecommendationEvaluation.PaddockName
        Me.text_Address.Text = m_localRecommendationEvaluation.FarmAddress
        Me.text_Phone.Text = m_localRecommendationEvaluation.FarmPhoneWork


        Me.text_InterpretationDate.Text = interpretationDateTime.ToLongDateString
        Me.text_AdviserName.Text = modMain.g_currentUserAdviserName
        Me.text_AdvisierPhone.Text = cur_adviser.Contact.PhoneWork
        ' Prints as a two-digit day, three-letter month and four-digit year separated by dashes.
        Me.text_SampleDate.Text = Format(m_localRecommendationEvaluation.SampleDate(), "dd-MMM-yyyy")

        Me.text_Barcode.Text = m_localRecommendation.localRecommendationSoilMate.Barcode

        Me.text_Evaluation.Text = m_localRecommendationEvaluation.Evaluation.EvaluationName
        Me.text_Description.Text = m_localRecommendation.Recommendation.RecommendationName

        ' Default crop text, replaced with the grain crop description when a grain row is found.
        Me.text_Crop.Text = m_localRecommendationEvaluation.Evaluation.CropText

        Dim dataContext As New WABroadacre.linq.WABroadacre_linqDataContext(modMain.g_connectionString)
        ' Takes the first row for this RecommendationSoilMateID, or Nothing if none exists. The
        ' query has no ordering, so with duplicate rows the chosen one is whichever the database
        ' returns first.
        Dim recGrains = (From x In dataContext.RecommendationWBAcreGrains _
                                           Where x.RecommendationSoilMateID = Me.m_localRecommendationSoilMate.RecommendationSoilMateID _
                                           Select x).FirstOrDefault

        If recGrains IsNot Nothing Then
            ' Nullable low, high and future-value columns become 0 through GetValueOrDefault, so
            ' the model never receives Nothing for them.
            Dim wabaCropGrainParams As New SoilMate.EvaluationModel.EvaluationModelWABAcreGrain.WABAcreGrainParams
            With wabaCropGrainParams
                .CropTypeID = recGrains.RALTEVIABacreCropID
                .TargetYield = recGrains.TargetYield
                .TargetYieldLow = recGrains.TargetYieldLow.GetValueOrDefault()
                .TargetYieldHigh = recGrains.TargetYieldHigh.GetValueOrDefault()
                .InterestPeriod = recGrains.InterestPeriod
                .InterestRate = recGrains.InterestRate
                .ExpectedKPrice = recGrains.ExpKPrice
                .ExpectedPPrice = recGrains.ExpPPrice
                .FutureValueK = recGrains.FutureValueK.GetValueOrDefault()
                .FutureValueP = recGrains.FutureValueP.GetValueOrDefault()
                .ExpectedGrainPrice = recGrains.ExpectedGrainPrice
            End With

            Me.m_evalWABAcreGrain = New EvaluationModel.EvaluationModelWABAcreGrain(Me.m_localRecommendationEvaluation(1), wabaCropGrainParams)
            With Me.m_evalWABAcreGrain
                ' A failure in calculateModel is passed on to the caller, so the report does not
                ' print P, K and S rates from an unfinished model.
                Try
                    .calculateModel()
                Catch ex As Exception
                    Throw
                End Try
            End With

            ' Overrides the crop text set earlier with the description of the grain crop
            ' referenced by the row.
            Me.text_Crop.Text = recGrains.Ref_RALTEVIABacreCrop.Description
            Me.text_ExpectedKPrice.Text = recGrains.ExpKPrice
            Me.text_ExpectedPPrice.Text = recGrains.ExpPPrice
            Me.text_ExpGrainPrice.Text = recGrains.ExpectedGrainPrice
            ' Uses the same zero default as the model inputs, so a missing future value prints as
            ' 0.
            Me.text_FutureKPrice.Text = recGrains.FutureValueK.GetValueOrDefault()
            Me.text_FuturePPrice.Text = recGrains.FutureValueP.GetValueOrDefault()
            Me.text_InterestPeriod.Text = recGrains.InterestPeriod
            Me.text_InterestRate.Text = recGrains.InterestRate

            ' Only K adjusted gets a thousands format, for example 1234.6 becomes "1,235"; P
            ' adjusted and the S weighted mean are assigned unformatted.
            Me.text_KAdjusted.Text = Format(m_evalWABAcreGrain.KAdjusted, "#,##0")
            ' Math.Round with no mode uses banker's rounding: 2.5 shows as 2 and 3.5 shows as 4.
            Me.text_KRateModelLow.Text = Math.Round(Me.m_evalWABAcreGrain.KRateLow)
            Me.text_KRateRemovalLow.Text = Math.Round(Me.m_evalWABAcreGrain.KRate_CropRemovalLow)
            Me.text_KRateModel.Text = Math.Round(Me.m_evalWABAcreGrain.KRate)
            Me.text_KRateRemoval.Text = Math.Round(Me.m_evalWABAcreGrain.KRate_CropRemoval)
            Me.text_KRateModelHigh.Text = Math.Round(Me.m_evalWABAcreGrain.KRateHigh)
            Me.text_KRateRemovalHigh.Text = Math.Round(Me.m_evalWABAcreGrain.KRate_CropRemovalHigh)

            Me.text_PAdjusted.Text = Me.m_evalWABAcreGrain.PAdjusted
            Me.text_PRateModelLow.Text = Math.Round(Me.m_evalWABAcreGrain.PRateLow)
            Me.text_PRateRemovalLow.Text = Math.Round(Me.m_evalWABAcreGrain.PRate_CropRemovalLow)
            Me.text_PRateModel.Text = Math.Round(Me.m_evalWABAcreGrain.PRate)
            Me.text_PRateRemoval.Text = Math.Round(Me.m_evalWABAcreGrain.PRate_CropRemoval)
            Me.text_PRateModelHigh.Text = Math.Round(Me.m_evalWABAcreGrain.PRateHigh)
            Me.text_PRateRemovalHigh.Text = Math.Round(Me.m_evalWABAcreGrain.PRate_CropRemovalHigh)

            Me.text_SRateModelLow.Text = Math.Round(Me.m_evalWABAcreGrain.SRateLow)
            Me.text_SRateRemovalLow.Text = Math.Round(Me.m_evalWABAcreGrain.SRate_CropRemovalLow)
            Me.text_SRateModel.Text = Math.Round(Me.m_evalWABAcreGrain.SRate)
            Me.text_SRateRemoval.Text = Math.Round(Me.m_evalWABAcreGrain.SRate_CropRemoval)
            Me.text_SRateModelHigh.Text = Math.Round(Me.m_evalWABAcreGrain.SRateHigh)
            Me.text_SRateRemovalHigh.Text = Math.Round(Me.m_evalWABAcreGrain.SRate_CropRemovalHigh)

            Me.text_SWeightedMean.Text = Me.m_evalWABAcreGrain.SWeightedMean

            ' One decimal with thousands separators, for example 1234.56 becomes "1,234.6".
            Me.text_TargetYield.Text = Format(recGrains.TargetYield, "#,##0.0")
            Me.text_TargetYieldLow.Text = Format(recGrains.TargetYieldLow, "#,##0.0")
            Me.text_TargetYieldHigh.Text = Format(recGrains.TargetYieldHigh, "#,##0.0")

            Me.txtPBI.Text = Format(m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_WABAcreGrain, SoilMate.Recommendation.EvalModelParameters.PBI_LAB, Nothing), "#,###")


            ' For either canola ID the label switches to oil, and the oil targets are written into
            ' the protein text boxes. Any other crop shows protein targets.
            If Me.m_localRecommendationEvaluation.Evaluation.CropID = CShort(GRAIN_CROP_TYPE.Canola) Or _
                    Me.m_localRecommendationEvaluation.Evaluation.CropID = CShort(GRAIN_CROP_TYPE.WACanola) Then
                Me.Label4.Text = "Target Oil %"
                Me.text_TargetProtein.Text = Format(Me.m_localRecommendationSoilMate.targetOil, "#,##0.0") & ""
                If Me.m_localRecommendationSoilMate.targetOilLow.HasValue Then
                    ' Rounded to one decimal before formatting. A missing low or high value leaves
                    ' the box blank rather than showing 0.
                    Me.text_TargetProteinLow.Text = Format(Math.Round(CDbl(Me.m_localRecommendationSoilMate.targetOilLow.Value), 1), "#,##0.0") & ""
                Else
                    Me.text_TargetProteinLow.Text = ""
                End If

                If Me.m_localRecommendationSoilMate.targetOilHigh.HasValue Then
                    Me.text_TargetProteinHigh.Text = Format(Math.Round(CDbl(Me.m_localRecommendationSoilMate.targetOilHigh.Value), 1), "#,##0.0") & ""
                Else
                    Me.text_TargetProteinHigh.Text = ""
                End If

            Else
                Me.text_TargetProtein.Text = Format(m_localRecommendationSoilMate.TargetProtein, "#,##0.0") & ""

                If Me.m_localRecommendationSoilMate.TargetProteinLow.HasValue Then
                    Me.text_TargetProteinLow.Text = Format(Math.Round(CDbl(Me.m_localRecommendationSoilMate.TargetProteinLow.Value), 1), "#,##0.0") & ""
                Else
                    Me.text_TargetProteinLow.Text = ""
                End If

                If Me.m_localRecommendationSoilMate.TargetProteinHigh.HasValue Then
                    Me.text_TargetProteinHigh.Text = Format(Math.Round(CDbl(Me.m_localRecommendationSoilMate.TargetProteinHigh.Value), 1), "#,##0.0") & ""
                Else
                    Me.text_TargetProteinHigh.Text = ""
                End If
            End If

            Dim recommendationEstTotalN As New Nullable(Of Decimal)

            ' ToString("0") prints whole numbers, so 40.6 shows as "41".
            Me.text_SMN.Text = m_evaluationModelSMNPlanNGrain.SMN.ToString("0") & " kg/ha"
            Me.text_RC.Text = m_evaluationModelSMNPlanNGrain.RC.ToString("0") & " kg/ha"
            Me.text_SMC.Text = m_evaluationModelSMNPlanNGrain.SMC.ToString("0") & " kg/ha"
            Me.text_MC.Text = m_evaluationModelSMNPlanNGrain.MC.ToString("0") & " kg/ha"
            ' The estimated total N is the sum of the four supply terms, rounded once after
            ' adding. For example 40.4 + 10.3 + 5.2 + 20.4 = 76.3 gives 76; rounding each term
            ' first would give 40 + 10 + 5 + 20 = 75.
            recommendationEstTotalN = CDec(Math.Round(m_evaluationModelSMNPlanNGrain.SMN + m_evaluationModelSMNPlanNGrain.RC + m_evaluationModelSMNPlanNGrain.SMC + m_evaluationModelSMNPlanNGrain.MC, 0))
            Me.text_EstTotalN.Text = CDbl(recommendationEstTotalN.Value).ToString("0") & " kg/ha"

            Me.text_GNDLow.Text = m_evaluationModelSMNPlanNGrain.GNDLow.ToString("0")
            Me.text_GND.Text = m_evaluationModelSMNPlanNGrain.GND.ToString("0")
            Me.text_GNDHigh.Text = m_evaluationModelSMNPlanNGrain.GNDHigh.ToString("0")


            ' A CNR of zero or less prints as "0", so a negative value such as -12.3 never appears
            ' on the report; the low and high values below follow the same rule.
            If m_evaluationModelSMNPlanNGrain.CNR > 0 Then
                Me.text_CNR.Text = m_evaluationModelSMNPlanNGrain.CNR.ToString("0")
            Else
                Me.text_CNR.Text = "0"
            End If

            If m_evaluationModelSMNPlanNGrain.CNRLow > 0 Then
                Me.text_CNRLow.Text = m_evaluationModelSMNPlanNGrain.CNRLow.ToString("0")
            Else
                Me.text_CNRLow.Text = "0"
            End If

            If m_evaluationModelSMNPlanNGrain.CNRHigh > 0 Then
                Me.text_CNRHigh.Text = m_evaluationModelSMNPlanNGrain.CNRHigh.ToString("0")
            Else
                Me.text_CNRHigh.Text = "0"
            End If
        End If
        dataContext = Nothing
    End Sub

End Class
