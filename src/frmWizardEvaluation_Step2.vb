' Manages the lab test results of the wizard's second step. It adds lab test groups picked in a
' selection dialog, deletes the selected grid row, and moves rows up or down. Each action edits
' m_localRecommendation.localRecommendationEvaluationCollection and then calls showLabTestResults
' to rebuild grdLabTests. The code treats grid row 0 as not a data row, so grid row r shows
' collection item r - 1.
Imports SoilMate.Data
Imports SoilMate.Linq

Partial Public Class frmWizardEvaluation
    Inherits System.Windows.Forms.Form

    Private Sub cmdLabTestAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabTestAdd.Click
        Dim context As New SoilMate_LinqDataContext(g_connectionString)
        ' Looks up the group held in m_labTestGroup; the first lab test of that group fixes the
        ' farm and season that candidate tests must share.
        Dim selectedGroup = (From LabTestGroup In context.LabTestGroups Where LabTestGroup.LabTestGroupID = m_labTestGroup.ID).FirstOrDefault

        ' With no group, or a group with no tests, there is no farm or season to search by, so the
        ' handler stops before the grid is refreshed.
        If selectedGroup Is Nothing OrElse selectedGroup.LabTests.Count = 0 Then
            MessageBox.Show("LabTest selected has not test available", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Collects the lab test IDs already in the evaluation so the query below can leave them
        ' out.
        Dim selectedList As New List(Of Integer)
        For Each localresult As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            selectedList.Add(localresult.labTestID)
        Next

        Dim farmID = selectedGroup.LabTests.First.PaddockSection.ManagementZone.Paddock.FarmID
        Dim seasonYearID = selectedGroup.LabTests.First.PaddockSection.ManagementZone.SeasonYearID

        ' Keeps the distinct group IDs of unselected tests on the same farm and season, so a group
        ' is offered while any of its tests is missing; tests 5 and 6 in group 2 with only test 5
        ' selected still yield group 2.
        Dim idList = (From LabTest In context.LabTests _
                       Where LabTest.PaddockSection.ManagementZone.Paddock.FarmID = farmID AndAlso _
                        LabTest.PaddockSection.ManagementZone.SeasonYearID = seasonYearID AndAlso _
                       Not selectedList.Contains(LabTest.LabTestID) _
                       Select LabTest.LabTestGroupID _
                       ).Distinct.ToList

        ' An empty list means every matching test is already in the evaluation.
        If idList.Count = 0 Then
            MessageBox.Show("All LabTests have already been selected", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim labTestList As New SoilMate.Data.LabTestGroup(idList)
        Dim dialogue As New frmListSelection(labTestList, Nothing, Nothing, True)
        If dialogue.ShowDialog = Windows.Forms.DialogResult.OK Then
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            ' Each ID returned in IDCollection is added through addLabTestResults, under a wait
            ' cursor.
            For Each ID As Integer In dialogue.IDCollection
                addLabTestResults(ID)
            Next
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End If
        dialogue.Dispose()

        ' Runs after a cancelled dialog too, so the grid is rebuilt whenever the early checks
        ' pass.
        showLabTestResults()
    End Sub

    Private Sub cmdLabTestDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabTestDelete.Click
        If grdLabTests.Rows.Count > 2 Then
            If grdLabTests.Row >= 1 Then
                ' Grid row r maps to collection item r - 1, whose ReportRef names the test in the
                ' prompt.
                Dim ls As String = "Are you sure you wish to remove " & m_localRecommendation.localRecommendationEvaluationCollection.Item(grdLabTests.Row - 1).LabTest.ReportRef & "?"
                ' No is the default button, so pressing Enter keeps the item.
                If MessageBox.Show(ls, ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    m_localRecommendation.localRecommendationEvaluationCollection.RemoveAt(grdLabTests.Row - 1)
                End If
            End If
        End If
        showLabTestResults()
    End Sub

    Private Sub cmdMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveUp.Click
        ' For grid row 3, swapRow(2) swaps items 2 and 1, the grid is rebuilt, and the selection
        ' follows the item to row 2; row 1 holds the first item and cannot move up.
        If grdLabTests.Row > 1 Then
            swapRow(grdLabTests.Row - 1)
            showLabTestResults()
            grdLabTests.Row -= 1
        End If
    End Sub
    Private Sub cmdMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveDown.Click
        ' Allowed only from grid row 1 to Count - 1, as the last item has nothing below it; with
        ' three items and row 2 selected, swapRow(2) swaps items 2 and 1 and the selection moves
        ' to row 3.
        If grdLabTests.Row > 0 And grdLabTests.Row < m_localRecommendation.localRecommendationEvaluationCollection.Count Then
            swapRow(grdLabTests.Row)
            showLabTestResults()
            grdLabTests.Row += 1
        End If
    End Sub

    ''' <summary>
    ''' Exchanges collection items row and row - 1 through a temporary; callers keep row between 1
    ''' and Count - 1.
    ''' </summary>
    Private Sub swapRow(ByVal row As Integer)
        Dim tmpRow As Recommendation.localRecommendationEvaluation
        tmpRow = m_localRecommendation.localRecommendationEvaluationCollection.Item(row)
        m_localRecommendation.localRecommendationEvaluationCollection.Item(row) = m_localRecommendation.localRecommendationEvaluationCollection.Item(row - 1)
        m_localRecommendation.localRecommendationEvaluationCollection.Item(row - 1) = tmpRow
    End Sub

End Class
