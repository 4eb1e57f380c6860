' Drives the later pages of the trend-analysis export wizard. Leaving the plant-evaluation page
' rebuilds a map from grid item to evaluation ID by looking up each evaluation name in the
' database. The Back handlers read each page's Tag flag to decide whether to jump over the
' previous page. Finish chooses between two export routines depending on m_nExcelVersion. The
' helpers recursively gather the IDs of checked tree nodes by type, and set every item in a list
' view to checked or unchecked.
Imports SoilMate.Data
Imports SoilMate.Common
Imports System.Collections.Generic
Imports SoilMate.Rules
Imports System.ComponentModel

Partial Public Class form_TrendAnalysisExportWizard
    Inherits System.Windows.Forms.Form

#Region "Wizard Buttons"

    Private Sub wpage_SelectPlantEvaluation_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_SelectPlantEvaluation.NextButtonClick

        Dim db As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim nItem As Integer
        Dim sEvaluationName As String

        ' The map is rebuilt from scratch on every Next click, so earlier entries cannot clash
        ' with the Add calls below.
        m_htEvaluationPlant.Clear()
        With grid_EvaluationPlant
            ' Row 0 is skipped; column 0 holds the item key and column 2 the evaluation name.
            For i As Integer = 1 To .Rows.Count - 1
                nItem = .Item(i, 0)
                Dim nEvaluationID As Integer = -1
                sEvaluationName = .Item(i, 2)


                If Not sEvaluationName Is Nothing AndAlso sEvaluationName.Length > 0 Then
                    ' FirstOrDefault returns 0 when no evaluation has this name, so an unknown
                    ' name ends up as 0 and a blank name stays -1.
                    nEvaluationID = (From Evaluation In db.Evaluations _
                                         Where Evaluation.EvaluationName = sEvaluationName _
                                         Select Evaluation.EvaluationID).FirstOrDefault
                End If

                ' Both 0 and -1 fail this test, so only rows whose names resolve to an evaluation
                ' enter the map.
                If nEvaluationID > 0 Then
                    m_htEvaluationPlant.Add(nItem, nEvaluationID)
                End If
            Next
        End With

    End Sub

    Private Sub wpage_SelectPlantEvaluation_BackButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_SelectPlantEvaluation.BackButtonClick

        ' When the evaluation page's Tag is false, Back goes straight to the analytes page, and
        ' cancelling stops the wizard's own Back move.
        If Not wpage_SelectEvaluation.Tag Then
            wizard_Main.SelectedPage = wpage_SelectAnalaytes
            e.Cancel = True
        End If

    End Sub

    Private Sub wpage_GenerateChart_BackButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_GenerateChart.BackButtonClick

        If Not wpage_SelectPlantEvaluation.Tag Then
            wizard_Main.SelectedPage = wpage_SelectEvaluation
            e.Cancel = True
        End If

    End Sub

    Private Sub wpage_GenerateChart_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_GenerateChart.FinishButtonClick

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Try
            ' Which Excel to use?
            If m_nExcelVersion = -1 Then
                If doExportNoMSExcel() Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    ' Do nothing - finally will clean up
                End If
            Else
                If doExport() Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    ' Do nothing - finally will clean up
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Unhandled error selecting Analytes - " & ex.ToString(), ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Cancelling keeps the wizard open on this page after the error is shown.
            e.Cancel = True
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

#End Region

#Region "Pouplation Functions"

    ''' <summary>
    ''' Only checked nodes are recorded or recursed into, so the children of an unchecked node are
    ''' ignored. The collections are not cleared here, so repeated calls add to them.
    ''' </summary>
    Private Sub populateTreeIDs(ByVal NodeCollection As DevComponents.AdvTree.NodeCollection)

        Dim oExplorerTreeNode As ExplorerTreeNode

        For Each Node As DevComponents.AdvTree.Node In NodeCollection
            If Node.Checked Then
                oExplorerTreeNode = DirectCast(Node.Tag, ExplorerTreeNode)
                If TypeOf oExplorerTreeNode.NodeObject Is Organisation Then
                    m_organisationIDCollection.Add(oExplorerTreeNode.NodeID)
                ElseIf TypeOf oExplorerTreeNode.NodeObject Is Farm Then
                    m_farmIDCollection.Add(oExplorerTreeNode.NodeID)
                ElseIf TypeOf oExplorerTreeNode.NodeObject Is Paddock Then
                    Dim oSelectedPaddock As New SelectedPaddocks
                    oSelectedPaddock.PaddockID = oExplorerTreeNode.NodeID
                    ' The paddock name is filled with its ID as text, not a display name.
                    oSelectedPaddock.PaddockName = oExplorerTreeNode.NodeID.ToString
                    m_paddockIDCollection.Add(oSelectedPaddock)
                End If

                populateTreeNode(Node)
                populateTreeIDs(Node.Nodes)

            End If
        Next

    End Sub

    Private Sub setListCheck(ByVal List As ListView, ByVal Checked As Boolean)

        For Each oItem As ListViewItem In List.Items
            oItem.Checked = Checked
        Next

    End Sub

#End Region

End Class
