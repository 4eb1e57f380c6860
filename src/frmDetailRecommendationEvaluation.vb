' Lets the user edit the crop, other crop, variety and target yield of each scenario in a
' recommendation evaluation. The constructor copies every scenario into an EvaluationDetail, and
' these are kept in a list bound to the scenario combo. Changing the scenario writes the controls
' back into the detail shown before, then loads the newly selected one. OK writes the controls
' back once more and copies every detail into its scenario. Target yield can only be edited, and
' is only saved, for scenarios that have no EvaluationModelCSBPBNSSoil.
Imports SoilMate.Data.DataUtil

Public Class frmDetailRecommendationEvaluation

    ''' <summary>
    ''' Working copy of one scenario's editable fields; ToString returns the scenario number, so the
    ''' scenario combo shows that number.
    ''' </summary>
    Private Class EvaluationDetail
        Public scenario As Integer
        Public cropID As Integer
        Public cropText As String
        Public cropOther As String
        Public cropVariety As String
        ''' <summary>
        ''' True when the scenario has no EvaluationModelCSBPBNSSoil; it sets the read-only state of
        ''' the yield box and decides whether saveDetail writes the yield back.
        ''' </summary>
        Public editTragetYield As Boolean
        Public targetYield As Double

        Public Overrides Function ToString() As String
            Return scenario.ToString
        End Function

    End Class

    Private m_scenarioCount As Integer = 1
    Private m_localRecommendationEvaluation As SoilMate.Recommendation.localRecommendationEvaluation
    Dim m_dataUtil As New SoilMate.Data.DataUtil
    ''' <summary>
    ''' Detail whose values are in the controls now; it stays Nothing until displayDetail first
    ''' runs, so updateDetail has nothing to write back before then.
    ''' </summary>
    Private m_evaluationDetailLast As EvaluationDetail = Nothing
    Private m_evaluationDetailCollection As New ArrayList

    Public Sub New(ByVal localRecommendationEvaluation As SoilMate.Recommendation.localRecommendationEvaluation, _
                   ByVal scenarioCount As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconRecommendation
        m_localRecommendationEvaluation = localRecommendationEvaluation
        m_scenarioCount = scenarioCount

        Dim localEualation As SoilMate.Recommendation.localRecommendationEvaluationScenario
        Dim evaluationDetail As EvaluationDetail
        ' Scenarios are read through Item from 1 to scenarioCount, so a count of 3 builds details
        ' for scenarios 1, 2 and 3 in that order.
        For scenario As Integer = 1 To m_scenarioCount
            localEualation = localRecommendationEvaluation.Item(scenario)
            evaluationDetail = New EvaluationDetail
            With localEualation
                evaluationDetail.scenario = scenario
                evaluationDetail.cropID = localEualation.cropID
                evaluationDetail.cropText = localEualation.CropText
                evaluationDetail.cropOther = localEualation.cropOther
                evaluationDetail.cropVariety = localEualation.cropVariety
                evaluationDetail.editTragetYield = (localEualation.EvaluationModelCSBPBNSSoil Is Nothing)
                evaluationDetail.targetYield = localEualation.targetYield
            End With

            m_evaluationDetailCollection.Add(evaluationDetail)
        Next

    End Sub

    Private Sub frmDetailRecommendationEvaluation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' populate crop list
        If Not m_dataUtil.populateCombo(Me.cboCrop, "Ref_Crop", "Description", Data.SortSequences.Ascending, 1, False) Then
            MsgBox("Error loading Ref_Crop list" & vbNewLine & "Error: " & m_dataUtil.lastError)
        End If

        ' Disable extra paddock if not batch
        Me.txtTargetYield.ReadOnly = False
        Me.cboScenario.DataSource = m_evaluationDetailCollection
        ' The scenario picker and its label only appear when there is more than one scenario.
        Me.cboScenario.Visible = (m_scenarioCount > 1)
        Me.lblScenario.Visible = Me.cboScenario.Visible

        ' The read-only crop text box sits exactly over the combo, and only one of the two is
        ' visible.
        Me.txtCrop.Left = Me.cboCrop.Left
        Me.txtCrop.Top = Me.cboCrop.Top
        ' The crop can be picked when there is no evaluation or its crop ID is 1; otherwise the
        ' stored crop text is shown instead.
        If m_localRecommendationEvaluation.Evaluation Is Nothing Then
            Me.cboCrop.Visible = True
        Else
            Me.cboCrop.Visible = (m_localRecommendationEvaluation.Evaluation.CropID = 1)
        End If
        Me.txtCrop.Visible = Not Me.cboCrop.Visible
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        saveDetail()
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub displayDetail()
        Dim evaluationDetail As EvaluationDetail = Me.cboScenario.SelectedItem
        With evaluationDetail
            Me.cboCrop.SelectedValue = .cropID
            Me.txtCrop.Text = .cropText
            Me.txtCropOther.Text = .cropOther
            Me.txtCropVariety.Text = .cropVariety
            Me.txtTargetYield.Text = .targetYield
            Me.txtTargetYield.ReadOnly = Not evaluationDetail.editTragetYield
        End With
        ' Remembered so the next updateDetail writes the control values into this detail.
        m_evaluationDetailLast = evaluationDetail
    End Sub
    Private Sub saveDetail()
        ' The controls are written back first so edits to the scenario on screen are not lost.
        updateDetail()
        Dim localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario
        ' cropText is never copied back; only crop ID, other crop, variety and, where editable,
        ' target yield.
        For Each evaluationDetail As EvaluationDetail In m_evaluationDetailCollection
            localRecommendationEvaluationScenario = m_localRecommendationEvaluation.Item(evaluationDetail.scenario)
            With localRecommendationEvaluationScenario
                .cropID = evaluationDetail.cropID
                .cropOther = evaluationDetail.cropOther
                .cropVariety = evaluationDetail.cropVariety

                If evaluationDetail.editTragetYield Then
                    .targetYield = evaluationDetail.targetYield
                End If

            End With
        Next
    End Sub

    Private Sub updateDetail()
        If m_evaluationDetailLast Is Nothing Then
            Return
        End If

        With m_evaluationDetailLast
            .cropID = CInt(Me.cboCrop.SelectedValue)
            .cropOther = Me.txtCropOther.Text
            .cropVariety = Me.txtCropVariety.Text

            If .editTragetYield Then
                ' Text that does not convert to a number is ignored, and the previous target yield
                ' is kept.
                Try
                    .TargetYield = CDbl(Me.txtTargetYield.Text)
                Catch
                End Try
            End If

        End With
    End Sub

    Private Sub cboScenario_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboScenario.SelectedIndexChanged
        ' The order matters: the old detail must be saved before displayDetail overwrites the
        ' controls and m_evaluationDetailLast.
        updateDetail()
        displayDetail()
    End Sub
End Class
