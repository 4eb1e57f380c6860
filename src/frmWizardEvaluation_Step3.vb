' Lets the user pick the evaluation for the wizard's third step and copies it into every lab test
' result. The click handler works out a default ID, and evaluationSelect shows the selection
' dialog and returns the chosen evaluation or Nothing. After a choice, the handler stamps the
' evaluation and crop onto each result, refreshes the tables and saves the ID as the next default.
Imports SoilMate.Data

Partial Public Class frmWizardEvaluation
    Inherits System.Windows.Forms.Form

    Private Sub cmdEvaluationSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEvaluationSelect.Click
        ' -1 means no default; it stays so when there is no current evaluation and no valid saved
        ' ID.
        Dim evaluationID As Long = -1

        If m_evaluation Is Nothing Then
            Dim ls As String = GetSetting(ApplicationTitle, "System", "DefaultEvaluationID", "")
            If m_dataUtil.validateLong(ls, False, False) Then
                evaluationID = CLng(ls)
            End If
        Else
            evaluationID = m_evaluation.EvaluationID
        End If

        Dim newEvaluation As Recommendation.Evaluation
        newEvaluation = evaluationSelect(evaluationID)

        If newEvaluation Is Nothing Then
            Exit Sub
        Else
            m_evaluation = newEvaluation
        End If
        For Each result As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            result.EvaluationID = m_evaluation.EvaluationID
            ' Crop is set on scenarios 1 to getScenarioCount(); with an invalid scenario box that
            ' count is 0 and only the evaluation ID changes.
            For scenario As Integer = 1 To getScenarioCount()
                result.Item(scenario).cropID = m_evaluation.CropID
            Next
        Next
        showEvaluationTables()
        ' Saved after the update so the next selection starts from this evaluation.
        SaveSetting(ApplicationTitle, "System", "DefaultEvaluationID", CStr(m_evaluation.EvaluationID))
    End Sub

#Region "Form Functions Showing Details"

    Private Function evaluationSelect(ByVal evaluationID As Long) As Recommendation.Evaluation
        evaluationSelect = Nothing

        Dim dataObject As New SoilMate.Data.Evaluation
        ' Returns Nothing on cancel; otherwise the chosen ID is resolved through
        ' m_localRecommendation.Evaluations. The list gets a collection object keyed on the
        ' current user's adviser ID.
        Dim collectionObject As New SoilMate.Data.AdviserEvaluation(Data.AdviserEvaluation.KeyCols.AdviserID, g_currentUserAdviserID)
        Dim defaultIDFunction As Object = evaluationID
        Dim d As New frmListSelection(dataObject, defaultIDFunction, collectionObject, False)

        If d.ShowDialog = Windows.Forms.DialogResult.OK Then
            evaluationSelect = m_localRecommendation.Evaluations.getEvaluation(CLng(d.ID))
        End If
        d.Dispose()
    End Function
#End Region

End Class
