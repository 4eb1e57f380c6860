' Upgrades a stored recommendation to version 2. It regenerates the tested evaluations with the
' current evaluation models and rewrites the stored analyte statuses and apply amounts. Clicking
' OK loads the recommendation into a localRecommendation and loads the analyte-status reference
' table keyed by AnalyteStatusID, then runs doUpgrade. doUpgrade makes two passes over shared
' state. The first pass fills m_evaluationOldNewCollection with one old/new pair per evaluation,
' copying only tested evaluations into a fresh recommendation that Generate recalculates. The
' second pass saves each pair: untested ones get their old statuses remapped through convStatus by
' rating, and tested ones get the regenerated values, with analytes that only the new result has
' inserted as new rows. The version is set to 2 only after every row has been saved, and
' DialogResult becomes OK only when the whole sequence succeeds.
Option Explicit On

Imports System.Windows.Forms
Imports SoilMate.Recommendation
Imports SoilMate.Data


Partial Public Class frmDetailRecommendationUpgradeV1
    ''' <summary>
    ''' Pairs a loaded evaluation with its regenerated copy. The New field stays Nothing for
    ''' evaluations that are not regenerated, and doUpgrade uses that Nothing to choose the
    ''' status-remapping path.
    ''' </summary>
    Private Class EvaluationOldNew
        Public localRecommendationEvaluationOld As localRecommendationEvaluation = Nothing
        Public localRecommendationEvaluationNew As localRecommendationEvaluation = Nothing
    End Class

    ''' <summary>
    ''' Only stores the recommendation, so loading, generating and any resulting error messages all
    ''' happen when OK is clicked.
    ''' </summary>
    Public Sub New(ByVal Recommendation As Data.Recommendation)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Icon = g_iconRecommendation
        m_recommendation = Recommendation

    End Sub

    ''' <summary>
    ''' Declared WithEvents so that Progress events raised while generateEvaluation runs move the
    ''' progress bar through m_generate_Progress.
    ''' </summary>
    Private WithEvents m_generate As Generate
    Private m_localRecommendation As localRecommendation
    Private m_recommendation As Data.Recommendation
    ''' <summary>
    ''' Filled during the first pass of doUpgrade and read by the second. It is cleared at the start
    ''' of each run, so a second OK click does not reprocess pairs from an earlier attempt.
    ''' </summary>
    Dim m_evaluationOldNewCollection As New ArrayList
    ''' <summary>
    ''' Read by convStatus through Rows.Find, which needs the primary key set in cmdOK_Click before
    ''' any lookup.
    ''' </summary>
    Private m_dtAnalyteStatus As DataTable
    Private m_dataUtil As New Data.DataUtil

    '======================================================
    Private Sub frmDetailRecommendationUpgradeV1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sMsg As String = ""

        sMsg &= "This evaluation '" & m_recommendation.RecommendationName & "' was created with an earlier version of SoilMate WA software." & _
            "  This evaluation can be upgraded using this improved version of SoilMate WA.  Analyte statuses and required nutrient rates will alter." & _
            "  Do you wish to proceed and upgrade this evaluation?"

        Me.lblQuestion.Text = sMsg
    End Sub

    '======================================================
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Every branch falls through to the closing lines, so the cursor and status label are
        ' reset whether the upgrade succeeds or fails.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        updateStatus(0, "Loading Evaluation")
        m_localRecommendation = New localRecommendation(RecommendationTypes.RALTEVIA)
        ' DialogResult is set to OK only when this load, the reference-table load and doUpgrade
        ' all succeed.
        If Not m_localRecommendation.loadRecommendation(m_recommendation) Then
            MsgBox("Error loading existing recommendation details - " & m_localRecommendation.LastError, MsgBoxStyle.Exclamation)
        Else
            m_dtAnalyteStatus = m_dataUtil.getData("Ref_AnalyteStatus", "")
            If m_dtAnalyteStatus Is Nothing Then
                MsgBox("Error loading Ref_AnalyteStatus details - " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
            Else
                ' Rows.Find in convStatus searches by primary key, so without this key every
                ' status lookup would throw.
                m_dtAnalyteStatus.PrimaryKey = New DataColumn() {m_dtAnalyteStatus.Columns("AnalyteStatusID")}
                If doUpgrade() Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                End If
            End If
        End If
        updateStatus(0, "")
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    'boolean	doUpgrade() As
    '======================================================
    Private Function doUpgrade() As Boolean
        Dim oldNewPair As EvaluationOldNew
        Dim amount As Double
        ' Percent added per evaluation. For example, with 4 evaluations 1 / 4 * 100 = 25. Each
        ' evaluation yields exactly one pair, so the same step takes both passes to 100.
        Dim increment As Double = 1 / m_localRecommendation.localRecommendationEvaluationCollection.Count * 100
        ' Regeneration runs on a separate recommendation object, so the loaded one keeps the old
        ' analyte rows and IDs that the second pass writes back to.
        Dim localRecommendationNew As New localRecommendation(RecommendationTypes.RALTEVIA)
        localRecommendationNew.scenarioCount = 1 '  2014-04-09

        'Create a new evaluation with CL only having been changed, all other evaluations in current recommendation as in existing recommendation'
        updateStatus(0, "Duplicating Evaluation")
        m_evaluationOldNewCollection.Clear()
        amount = 0
        For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            ' Evaluations flagged otherNonTested are not regenerated, and their pair keeps New as
            ' Nothing.
            If localRecommendationEvaluation.otherNonTested Then
                oldNewPair = New EvaluationOldNew
                oldNewPair.localRecommendationEvaluationOld = localRecommendationEvaluation
                m_evaluationOldNewCollection.Add(oldNewPair)
            Else
                ' duplicateRecommendtaionTested adds its own pair, so none is added here for
                ' tested evaluations.
                If Not duplicateRecommendtaionTested(localRecommendationNew, localRecommendationEvaluation) Then
                    Return False
                End If
            End If
            amount += increment
            updateStatus(amount)
        Next

        'Generate the evaluations'
        updateStatus(0, "Generating Updated Evaluation")
        ' The pairs reference the same evaluation objects held by localRecommendationNew, so
        ' whatever the generator sets on them is what the second pass reads.
        m_generate = New Generate(localRecommendationNew)
        m_generate.generateEvaluation()
        ' Clearing a WithEvents field also detaches its handler, so no further Progress events
        ' reach this form.
        m_generate = Nothing

        'Upgrade the old recommendation status, application rates and actual status and apply rate'
        updateStatus(0, "Updating Evaluation")
        amount = 0
        For Each oldNewPair In m_evaluationOldNewCollection
            ' A missing new evaluation marks a non-tested one, and only its stored statuses are
            ' remapped.
            If oldNewPair.localRecommendationEvaluationNew Is Nothing Then
                If Not upgradeRecommendtaionOtherNonTested(oldNewPair.localRecommendationEvaluationOld) Then
                    Return False
                End If
            Else
                If Not upgradeRecommendtaionTested(oldNewPair) Then
                    Return False
                End If
            End If
            amount += increment
            updateStatus(amount)
        Next

        'Update recommendation version'
        updateStatus(0, "Finalising")
        ' The version is written only after every evaluation has been saved, so any earlier
        ' failure returns False with the version unchanged.
        m_recommendation.RecommendationVersion = 2
        If Not m_recommendation.updateDetail(Nothing) Then
            MsgBox("Error updating recommendation version - " & m_recommendation.LastError, MsgBoxStyle.Exclamation)
            Return False
        End If
        ' Reloads the record so the object passed in reflects what was just saved.
        m_recommendation.loadDetail(EditModes.Edit, m_recommendation.ID)
        Return True
    End Function

    'boolean	duplicateRecommendtaionTested(ByVal localRecommendationNew As localRecommendation, ByVal localRecommendationEvaluation As localRecommendationEvaluation) As 
    '======================================================
    Private Function duplicateRecommendtaionTested(ByVal localRecommendationNew As localRecommendation, ByVal localRecommendationEvaluation As localRecommendationEvaluation) As Boolean
        ' The new evaluation is added to the collection and paired before its fields are filled.
        ' The generator and the second pass therefore work on this same object.
        Dim localRecommendationEvaluationTested As New localRecommendationEvaluation

        localRecommendationNew.localRecommendationEvaluationCollection.Add(localRecommendationEvaluationTested)

        Dim oldNewPair As New EvaluationOldNew
        oldNewPair.localRecommendationEvaluationOld = localRecommendationEvaluation
        oldNewPair.localRecommendationEvaluationNew = localRecommendationEvaluationTested
        m_evaluationOldNewCollection.Add(oldNewPair)

        With localRecommendationEvaluationTested
            .EvaluationID = localRecommendationEvaluation.EvaluationID
            .LabTestID = localRecommendationEvaluation.LabTestID
            .Extra.targetYield = localRecommendationEvaluation.Extra.targetYield
            .EvaluationModelParameter = localRecommendationEvaluation.EvaluationModelParameter
            .Extra.pHDesired = localRecommendationEvaluation.Extra.pHDesired

            Dim evalModel As EvalModels
            Dim loadedModel As IEvaluationModel
            Dim originalSoilModel As EvaluationModel.EvaluationModelCSBPBNSSoil

            ' Models are numbered from 1 to EvalModelCount. Each one is loaded on the new
            ' evaluation before anything is copied into it, and a model that fails to load aborts
            ' the whole upgrade.
            For i As Integer = 1 To localRecommendationEvaluationTested.Evaluation.EvalModelCount
                evalModel = localRecommendationEvaluationTested.Evaluation.EvalModel(i)
                loadedModel = localRecommendationEvaluationTested.Extra.loadEvaluationModel(evalModel)
                If loadedModel Is Nothing Then
                    MsgBox("Error processing Evaluation Model " & evalModel.ToString, MsgBoxStyle.OkOnly)
                    Return False
                End If
                ' Only the BNS soil models receive settings copied from the old evaluation's soil
                ' model. The lime case copies pHDesired again, and any other model keeps whatever
                ' loadEvaluationModel gave it.
                Select Case evalModel
                    Case EvalModels.RALTEVIA_BNSModel_V1, EvalModels.RALTEVIA_BNSModel_V2
                        originalSoilModel = localRecommendationEvaluation.Extra.EvaluationModelCSBPBNSSoil
                        If originalSoilModel Is Nothing Then
                            MsgBox("Error processing original Evaluation Model " & evalModel.ToString, MsgBoxStyle.OkOnly)
                            Return False
                        End If
                        ' Copies the crop and pasture history, lupin, cost, price, loan, overhead,
                        ' rainfall and grain grade inputs field by field. A soil-model setting not
                        ' listed here keeps its freshly loaded value in the regenerated result.
                        With localRecommendationEvaluationTested.Extra.EvaluationModelCSBPBNSSoil
                            .advPU0BacreCropID = originalSoilModel.advPU0BacreCropID
                            .advPUm1BacreCropID = originalSoilModel.advPUm1BacreCropID
                            .advPUm2BacreCropID = originalSoilModel.advPUm2BacreCropID
                            .advPU0PastureGrazingUseID = originalSoilModel.advPU0PastureGrazingUseID
                            .advPUm1PastureProduction = originalSoilModel.advPUm1PastureProduction
                            .advPUm2PastureProduction = originalSoilModel.advPUm2PastureProduction
                            .advPUm1LupinHIID = originalSoilModel.advPUm1LupinHIID
                            .advPUm2LupinHIID = originalSoilModel.advPUm2LupinHIID
                            .advPUm1PastureLegumePercent = originalSoilModel.advPUm1PastureLegumePercent
                            .advPUm2PastureLegumePercent = originalSoilModel.advPUm2PastureLegumePercent
                            .advPU0CropTargetYield = originalSoilModel.advPU0CropTargetYield
                            .advPU0PastureLegumePercent = originalSoilModel.advPU0PastureLegumePercent
                            .advPUm1LupinYield = originalSoilModel.advPUm1LupinYield
                            .advPUm2LupinYield = originalSoilModel.advPUm2LupinYield
                            .advor_pastv = originalSoilModel.advor_pastv
                            .NkgCost = originalSoilModel.NkgCost
                            .PkgCost = originalSoilModel.PkgCost
                            .KkgCost = originalSoilModel.KkgCost
                            .Price = originalSoilModel.Price
                            .InterestRate = originalSoilModel.InterestRate
                            .LoanMonths = originalSoilModel.LoanMonths
                            .OverheadCosts = originalSoilModel.OverheadCosts
                            .SummerRain = originalSoilModel.SummerRain
                            .GrainGradeID = originalSoilModel.GrainGradeID
                        End With
                    Case EvalModels.RALTEVIA_Lime
                        localRecommendationEvaluationTested.Extra.pHDesired = localRecommendationEvaluation.Extra.pHDesired
                End Select
            Next
        End With

        Return True
    End Function

    'boolean	upgradeRecommendtaionOtherNonTested(ByVal localRecommendationEvaluation As localRecommendationEvaluation) As 
    '======================================================
    Private Function upgradeRecommendtaionOtherNonTested(ByVal localRecommendationEvaluation As localRecommendationEvaluation) As Boolean
        Dim evaluationAnalyteRecord As RecommendationEvaluationAnalyte
        Dim localRecommendationEvaluationAnalyteOld As localRecommendationEvaluationAnalyte

        ' Each stored analyte row is reloaded by its ID, its actual and adjusted statuses are
        ' converted through convStatus, and it is saved again. Apply amounts, comments and results
        ' are left as stored.
        For Each localRecommendationEvaluationAnalyteOld In localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection
            evaluationAnalyteRecord = New RecommendationEvaluationAnalyte
            If Not evaluationAnalyteRecord.loadDetail(EditModes.Edit, localRecommendationEvaluationAnalyteOld.recommendationEvaluationAnalyteID) Then
                MsgBox("Error loading RecommendationEvaluationAnalyte " & localRecommendationEvaluationAnalyteOld.recommendationEvaluationAnalyteID & " - " & evaluationAnalyteRecord.LastError, MsgBoxStyle.Exclamation)
                Return False
            End If
            With evaluationAnalyteRecord
                .ActualAnalyteStatus = convStatus(localRecommendationEvaluationAnalyteOld.actualAnalyteStatus)
                .AdjustedAnalyteStatus = convStatus(localRecommendationEvaluationAnalyteOld.adjustedAnalyteStatus)
                If Not .updateDetail(Nothing) Then
                    MsgBox("Error updating RecommendationEvaluationAnalyte " & localRecommendationEvaluationAnalyteOld.recommendationEvaluationAnalyteID & " - " & _
                                        evaluationAnalyteRecord.LastError, MsgBoxStyle.Exclamation)
                    Return False
                End If
            End With
        Next

        Return True
    End Function

    'boolean	upgradeRecommendtaionTested(ByVal oldNewPair As EvaluationOldNew) As 
    '======================================================
    Private Function upgradeRecommendtaionTested(ByVal oldNewPair As EvaluationOldNew) As Boolean
        Dim localRecommendationEvaluationAnalyteOld, localRecommendationEvaluationAnalyteNew As localRecommendationEvaluationAnalyte
        ' The first loop updates every analyte stored for the old evaluation. The second loop
        ' inserts analytes that only the regenerated evaluation has, and old-only analytes keep
        ' remapped statuses.
        Dim localRecommendationEvaluationAnalyteCollectionOld As localRecommendationEvaluationAnalyteCollection = oldNewPair.localRecommendationEvaluationOld.Extra.localRecommendationEvaluationAnalyteCollection
        Dim localRecommendationEvaluationAnalyteCollectionNew As localRecommendationEvaluationAnalyteCollection = oldNewPair.localRecommendationEvaluationNew.Extra.localRecommendationEvaluationAnalyteCollection
        Dim evaluationAnalyteRecord As RecommendationEvaluationAnalyte

        For Each localRecommendationEvaluationAnalyteOld In localRecommendationEvaluationAnalyteCollectionOld
            With localRecommendationEvaluationAnalyteOld
                ' The match is by analyteID. Nothing means the regeneration has no entry for this
                ' analyte, so the row falls back to the same status remapping used for non-tested
                ' evaluations.
                localRecommendationEvaluationAnalyteNew = localRecommendationEvaluationAnalyteCollectionNew.getAnalyte(.analyteID)
                evaluationAnalyteRecord = New RecommendationEvaluationAnalyte
                If Not evaluationAnalyteRecord.loadDetail(EditModes.Edit, .recommendationEvaluationAnalyteID) Then
                    MsgBox("Error loading RecommendationEvaluationAnalyte " & .recommendationEvaluationAnalyteID & " - " & evaluationAnalyteRecord.LastError, MsgBoxStyle.Exclamation)
                    Return False
                End If
                With evaluationAnalyteRecord
                    If localRecommendationEvaluationAnalyteNew Is Nothing Then
                        .ActualAnalyteStatus = convStatus(localRecommendationEvaluationAnalyteOld.actualAnalyteStatus)
                        .AdjustedAnalyteStatus = convStatus(localRecommendationEvaluationAnalyteOld.adjustedAnalyteStatus)
                    Else
                        .ActualAnalyteStatus = localRecommendationEvaluationAnalyteNew.actualAnalyteStatus
                        .ActualApplyAmount = localRecommendationEvaluationAnalyteNew.actualApplyAmount
                        .ActualComment = localRecommendationEvaluationAnalyteNew.actualComment
                        ' Adjusted values are reset to the new actual ones, which replaces any
                        ' adjustment stored on this row.
                        .AdjustedAnalyteStatus = .ActualAnalyteStatus
                        .AdjustedApplyAmount = .ActualApplyAmount
                        .AdjustedComment = .ActualComment
                    End If
                    If Not .updateDetail(Nothing) Then
                        MsgBox("Error updating RecommendationEvaluationAnalyte " & localRecommendationEvaluationAnalyteOld.recommendationEvaluationAnalyteID & " - " & _
                                            evaluationAnalyteRecord.LastError, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End With
            End With
        Next
        For Each localRecommendationEvaluationAnalyteNew In localRecommendationEvaluationAnalyteCollectionNew
            ' Only analytes with no old row are inserted, so rows already updated in the first
            ' loop are never added a second time.
            localRecommendationEvaluationAnalyteOld = localRecommendationEvaluationAnalyteCollectionOld.getAnalyte(localRecommendationEvaluationAnalyteNew.analyteID)
            If localRecommendationEvaluationAnalyteOld Is Nothing Then
                evaluationAnalyteRecord = New RecommendationEvaluationAnalyte
                ' Add mode with ID 0 starts a new record. It is attached to the old evaluation's
                ' RecommendationEvaluationID, so it joins the stored evaluation being upgraded.
                If Not evaluationAnalyteRecord.loadDetail(EditModes.Add, 0) Then
                    MsgBox("Error creating RecommendationEvaluationAnalyte - " & evaluationAnalyteRecord.LastError, MsgBoxStyle.Exclamation)
                    Return False
                End If
                With evaluationAnalyteRecord
                    .RecommendationEvaluationID = oldNewPair.localRecommendationEvaluationOld.RecommendationEvaluationID
                    .AnalyteID = localRecommendationEvaluationAnalyteNew.analyteID
                    .AnalyteSourceID = localRecommendationEvaluationAnalyteNew.analyteSource
                    .EvalModelIOModeID = localRecommendationEvaluationAnalyteNew.evalModelIOMode
                    ' The result comes from the regenerated evaluation and passes through
                    ' NullableDoubleToNull before it is stored.
                    .AnalyteResult = DataUtil.NullableDoubleToNull(oldNewPair.localRecommendationEvaluationNew.getAnalyteValue(.AnalyteID))
                    .ActualAnalyteStatus = localRecommendationEvaluationAnalyteNew.actualAnalyteStatus
                    .ActualApplyAmount = localRecommendationEvaluationAnalyteNew.actualApplyAmount
                    .ActualComment = localRecommendationEvaluationAnalyteNew.actualComment
                    .AdjustedAnalyteStatus = .ActualAnalyteStatus
                    .AdjustedApplyAmount = .ActualApplyAmount
                    .AdjustedComment = .ActualComment
                End With
                If Not evaluationAnalyteRecord.updateDetail(Nothing) Then
                    MsgBox("Error adding RecommendationEvaluationAnalyte - " & evaluationAnalyteRecord.LastError, MsgBoxStyle.Exclamation)
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    'Object	convStatus(ByVal AnalyteStatusID As Object) As
    '======================================================
    Private Function convStatus(ByVal AnalyteStatusID As Object) As Object
        ' A missing ID returns Nothing without touching the table.
        If AnalyteStatusID & "" = "" Then Return Nothing

        Dim iID As Long
        Try
            ' An ID that CLng cannot convert, such as "abc", throws and returns Nothing. An ID
            ' with no matching row also returns Nothing.
            iID = CLng(AnalyteStatusID)
        Catch ex As Exception
            Return Nothing
        End Try
        Dim statusRow As DataRow = m_dtAnalyteStatus.Rows.Find(iID)
        If statusRow Is Nothing Then Return Nothing
        Dim iRating As Long
        Try
            iRating = CLng(statusRow("Rating"))
        Catch ex As Exception
            Return Nothing
        End Try
        ' Maps the old status's Rating onto a new status value by rating band. For example, rating
        ' -2 gives 5, 0 gives 25 and 3 gives 45. A rating outside -3 to 3, or one CLng cannot
        ' convert, gives Nothing.
        Select Case iRating
            Case -3, -2
                Return 5
            Case -1
                Return 15
            Case 0
                Return 25
            Case 1
                Return 35
            Case 2, 3
                Return 45
        End Select

        Return Nothing
    End Function

    'void	m_generate_Progress(ByVal Percent As Double, ByVal Phase As Integer) Handles m_generate.Progress
    '======================================================
    Private Sub m_generate_Progress(ByVal Percent As Double, ByVal Phase As Integer) Handles m_generate.Progress
        ' The Phase argument is unused. Only the percent moves the bar, while the label keeps the
        ' text set before generation began.
        updateStatus(Percent)
    End Sub

    'void	updateStatus(ByVal percent As Double, Optional ByVal message As String = Nothing) As 
    '======================================================
    Private Sub updateStatus(ByVal percent As Double, Optional ByVal message As String = Nothing)
        ' Calls that pass no message leave the label unchanged, so progress-only updates keep the
        ' current phase text.
        If Not message Is Nothing Then
            Me.lblUpgrade.Text = message
            ' Update forces an immediate repaint, because the whole upgrade runs inside the click
            ' handler on the UI thread and the form would not otherwise repaint until it returns.
            Me.lblUpgrade.Update()
        End If
        ' CInt rounds to the nearest whole number, so 33.33 shows as 33 and 62.5 as 62.
        Me.pbrUpgrade.Value = CInt(percent)
        Me.pbrUpgrade.Update()
    End Sub

End Class
