' Fills an A4 portrait report from a recommendation passed to the constructor. The header text
' comes from the recommendation, its soil record, its first evaluation and the current user's
' adviser record. When ReportStart fires, it looks up the pasture settings row keyed by the soil
' record's ID and builds model parameters from it. It then runs the model and copies the model's
' K, P and S results and the row's reference descriptions into text boxes. The constructor must
' store the recommendation objects first, because ReportStart reads only those fields plus globals
' for the current user and connection string.
Imports C1.C1Excel
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports
Imports C1.Win.C1FlexGrid
Imports DataDynamics.ActiveReports.Chart
Imports C1.Win.C1Chart

Partial Public Class rptWABAcrePasture
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Dim m_dataUtil As New Data.DataUtil
    Private _propertyFind As String = ""


    ''' <summary>
    ''' Stores the recommendation and moves its soil record and the evaluation at index 0 of its
    ''' evaluation collection into fields, which the ReportStart handler reads.
    ''' </summary>
    Public Sub New(ByVal plocalRecommendation As Recommendation.localRecommendation, ByVal pWidth As Single)
        InitializeComponent()
        m_localRecommendation = plocalRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        m_localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(0)
    End Sub

    Private Sub rptWABAcrePasture_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.Document.Printer.PrinterName = ""
        Me.Document.Printer.PaperKind = Printing.PaperKind.A4
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait

        'dateModified
        Dim dateModified As Date = CDate(Me.m_localRecommendation.Recommendation.DateModified)
        'interpreter
        Dim laIsAdviserWABHB As New Data.Adviser
        ' The adviser loaded is the logged-in user's, not one stored on the recommendation, so the
        ' adviser name and phone shown belong to whoever runs the report.
        laIsAdviserWABHB.loadDetail(SoilMate.Data.EditModes.Edit, g_currentUserAdviserID)
        Dim laLabTest As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)
        laLabTest.loadDetail(Data.EditModes.Edit, Me.m_localRecommendationSoilMate.LabTestID)
        Me.text_TradingName.Text = Me.m_localRecommendationEvaluation.TradingName
        Me.text_Paddock.Text = Me.m_localRecommendationEvaluation.PaddockName
        Me.text_Address.Text = Me.m_localRecommendationEvaluation.FarmAddress
        Me.text_Phone.Text = Me.m_localRecommendationEvaluation.FarmPhoneWork
        Me.text_InterpretationDate.Text = dateModified.ToLongDateString
        Me.text_AdviserName.Text = g_currentUserAdviserName
        Me.text_AdvisierPhone.Text = laIsAdviserWABHB.Contact.PhoneWork
        ' Shows a two-digit day, an abbreviated month name and a four-digit year, separated by
        ' hyphens.
        Me.text_SampleDate.Text = Format(m_localRecommendationEvaluation.SampleDate, "dd-MMM-yyyy")
        Me.text_Barcode.Text = Me.m_localRecommendation.localRecommendationSoilMate.Barcode
        Me.text_Evaluation.Text = Me.m_localRecommendationEvaluation.Evaluation.EvaluationName
        Me.text_Description.Text = Me.m_localRecommendation.Recommendation.RecommendationName

        Dim dbContext As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
        ' FirstOrDefault returns Nothing when no row matches, so such a recommendation still gets
        ' its header fields but every model field below stays empty. If several rows match, only
        ' the first returned is used.
        Dim dataLinq = (From x In dbContext.RecommendationWBAcrePastures Where x.RecommendationSoilMateID = m_localRecommendationSoilMate.RecommendationSoilMateID Select x).FirstOrDefault
        If Not dataLinq Is Nothing Then


            Dim lAcrePastureParams As New EvaluationModel.EvaluationModelWABAcrePasture.WABAcrePastureParams
            With lAcrePastureParams
                .PastureCompositionID = dataLinq.WA_PastureCompositionID
                .RainfallZoneID = dataLinq.WA_RainfallZoneID
                .SoilTextureID = dataLinq.SoilTextureID
                ' CInt rounds to the nearest whole number with ties to even, so a target of 7.5
                ' becomes 8 and 6.5 becomes 6 before the model sees it.
                .StockingRateTarget = CInt(dataLinq.StockingRateTarget)
                .TargetSoilBuildUpDepth = CDbl(dataLinq.TargetSoilBuildUpDepth)
                .BuildUpDevtPeriod = CDbl(dataLinq.BuildUpDevPeriod)
            End With
            m_evalModelWABAcrePasture = New EvaluationModel.EvaluationModelWABAcrePasture(Me.m_localRecommendationEvaluation(1), lAcrePastureParams)
            With m_evalModelWABAcrePasture
                ' If calculateModel throws, the error is passed on to the caller and the model
                ' fields below are not filled.
                Try
                    .calculateModel()
                Catch ex As Exception
                    Throw

                End Try

            End With

            Me.text_BuildUpPeriod.Text = CStr(dataLinq.BuildUpDevPeriod)

            ' The format "#,##0.0" groups thousands and keeps one decimal, so 1234.56 shows as
            ' 1,234.6. Most other results are assigned unformatted and rely on implicit conversion
            ' to text.
            Me.text_KAnnualCapital.Text = Format(m_evalModelWABAcrePasture.KAnnualCapitalRate, "#,##0.0")
            Me.text_KCapital.Text = m_evalModelWABAcrePasture.KCapital
            Me.text_KIncrease.Text = m_evalModelWABAcrePasture.KIncrease
            ' The maintenance rate appears twice: unrounded here and rounded in the next box.
            Me.text_KMaintenance.Text = m_evalModelWABAcrePasture.KMaintenanceRate
            ' Math.Round uses banker's rounding by default, so 12.5 shows as 12 and 13.5 as 14.
            Me.text_KRateMaintenance.Text = Math.Round(m_evalModelWABAcrePasture.KMaintenanceRate)
            Me.text_KRateModel.Text = Math.Round(m_evalModelWABAcrePasture.KRate)

            Me.text_PAnnualCapital.Text = m_evalModelWABAcrePasture.PAnnualCapitalRate
            ' The description is read through the row's reference association, so it shows the
            ' lookup entry for the stored composition ID.
            Me.text_PastureComposition.Text = dataLinq.Ref_WA_PastureComposition.Description
            Me.text_PCapital.Text = m_evalModelWABAcrePasture.PCapital
            Me.text_PIncrease.Text = m_evalModelWABAcrePasture.PIncrease
            Me.text_PMaintenance.Text = m_evalModelWABAcrePasture.PMaintenanceRate
            Me.text_PRateMaintenance.Text = Math.Round(m_evalModelWABAcrePasture.PMaintenanceRate)
            Me.text_PRateModel.Text = Math.Round(m_evalModelWABAcrePasture.PRate)

            Me.text_RainfallZone.Text = dataLinq.Ref_WA_RainfallZone.Description
            Me.text_SoilBuildUpDepth.Text = dataLinq.TargetSoilBuildUpDepth
            Me.text_SoilTexture.Text = dataLinq.Ref_SoilTexture.Description


            Me.text_SRateMaintenance.Text = Math.Round(m_evalModelWABAcrePasture.SRateMaintenance)
            Me.text_SRateModel.Text = Math.Round(m_evalModelWABAcrePasture.SRate)
            Me.text_StockingRate.Text = dataLinq.StockingRateTarget
            Me.text_TargetK.Text = m_evalModelWABAcrePasture.KTarget
            ' The format "#,##0.00" shows 15.678 as 15.68.
            Me.text_TargetP.Text = Format(m_evalModelWABAcrePasture.PTarget, "#,##0.00")
            Me.text_STarget.Text = m_evalModelWABAcrePasture.STarget

            ' The PBI figure and the status values are copied exactly as the model returns them,
            ' with no rounding or formatting.
            Me.text_PBI.Text = m_evalModelWABAcrePasture.PBI
            Me.text_PBIStatus.Text = m_evalModelWABAcrePasture.PBIStatus
            Me.text_PColwell.Text = m_evalModelWABAcrePasture.PColwell
            Me.text_PStatus.Text = m_evalModelWABAcrePasture.PStatus

            Me.text_KColwell.Text = m_evalModelWABAcrePasture.KColwell
            Me.text_KStatus.Text = m_evalModelWABAcrePasture.KStatus

            Me.text_SKCl.Text = m_evalModelWABAcrePasture.SKCl40
            Me.text_SStatus.Text = m_evalModelWABAcrePasture.SStatus
        End If
        dbContext = Nothing
    End Sub


End Class
