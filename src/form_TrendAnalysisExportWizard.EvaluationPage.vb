' Handles the Next click on the evaluation page of the trend export wizard by storing the chosen
' evaluation ID and then querying lab tests of sample type 2 or 3 for the selected paddocks,
' analytes and date range. With no such tests, it marks the plant-evaluation page as skipped, runs
' that page's Next handler directly and jumps to chart generation. Otherwise it fills a grid with
' one row per test, each with a dropdown of eligible evaluations. Errors show a message and keep
' the wizard on this page.
Imports SoilMate.Linq

Partial Public Class form_TrendAnalysisExportWizard
    Inherits System.Windows.Forms.Form

    Private Sub wpage_SelectEvaluation_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_SelectEvaluation.NextButtonClick

        Me.Cursor = Cursors.WaitCursor
        If list_SelectEvaluation.SelectedItems.Count = 0 Then
            ' -1 is kept when nothing is selected; otherwise the first selected item's Tag
            ' supplies the ID.
            m_evaluationID = -1
        Else
            m_evaluationID = CInt(list_SelectEvaluation.SelectedItems(0).Tag)
        End If

        Try
            With New SoilMate_LinqDataContext(g_connectionString)
                ' Distinct collapses a test that matches several selected analytes into one row,
                ' so the grid gets one row per test.
                Dim qPlants = From LabTestAnalyte In .LabTestAnalytes
                              Where (From p In m_paddockIDCollection Select p.PaddockID).Contains(LabTestAnalyte.LabTest.PaddockSection.ManagementZone.PaddockID) And
                              LabTestAnalyte.LabTest.AnalysisDate >= dateFrom.Value And
                              LabTestAnalyte.LabTest.AnalysisDate <= dateTo.Value And m_analyteIDCollection.Contains(LabTestAnalyte.AnalyteID) And
                              (CInt(LabTestAnalyte.LabTest.TestType.Ref_SampleType.SampleTypeID) = 2 Or CInt(LabTestAnalyte.LabTest.TestType.Ref_SampleType.SampleTypeID) = 3) Select LabTestAnalyte.LabTest Distinct Order By LabTest.Barcode Ascending
                ' Count runs the query against the database, and the later Count and For Each run
                ' it again.
                If qPlants.Count = 0 Then
                    Me.wpage_SelectPlantEvaluation.Tag = False
                    ' Tag False records that the plant page was skipped before its handler runs on
                    ' the defaults.
                    wpage_SelectPlantEvaluation_NextButtonClick(wpage_SelectEvaluation, New System.ComponentModel.CancelEventArgs(False))
                    wizard_Main.SelectedPage = wpage_GenerateChart
                    ' Cancelling after setting SelectedPage keeps the normal Next move from
                    ' replacing the jump to chart generation.
                    e.Cancel = True
                    Exit Sub
                End If

                Me.wpage_SelectPlantEvaluation.Tag = True

                ' Enterprise IDs are compared as text with the comma-split licence list, so each
                ' entry must equal CStr of the ID.
                Dim bdb As List(Of String) = (g_currentUserLicenceDetail.LicencedEnterprises.Split(",")).ToList
                Dim evalName = From Evaluation In .Evaluations Join EvaluationEnterprise In .EvaluationEnterprises On
                                  Evaluation.EvaluationID Equals EvaluationEnterprise.EvaluationID
                                  Where Evaluation.Active = True And Evaluation.IsDevelopment = False And Evaluation.IsTemplate = False And
                                  bdb.Contains(CStr(EvaluationEnterprise.EnterpriseID)) And
                                                    (Evaluation.SampleTypeID = 2 Or Evaluation.SampleTypeID = 3) Order By Evaluation.EvaluationName Ascending
                                  Select Evaluation.EvaluationName

                ' Each visible column gets half the grid width minus 10, so a 500-pixel grid gives
                ' 240-pixel columns.
                Dim widthTotal As Double = ((Me.grid_EvaluationPlant.Width / 2) - 10)

                If widthTotal <= 0 Then widthTotal = 200

                With grid_EvaluationPlant
                    .Clear()
                    ' One header row plus one row per test.
                    .Rows.Count = qPlants.Count + 1
                    .Item(0, 0) = "Plant Analyte ID"
                    .Item(0, 1) = "Plant Analyte"
                    .Item(0, 2) = "Plant Evaluation"

                    ' Column 0 stays hidden but holds each row's LabTestID.
                    .Cols.Count = 3

                    With .Cols(0)
                        .AllowEditing = False
                        .Visible = False
                    End With

                    With .Cols(1)
                        .AllowEditing = False
                        .Width = widthTotal
                    End With

                    With .Cols(2)
                        .AllowEditing = True
                        .Width = widthTotal
                        ' Joining the names with pipes makes them the choices in column 2, which
                        ' starts empty on every row.
                        .ComboList = String.Join("|", evalName.ToArray)
                    End With

                    Dim rowCounter As Integer = 1
                    For Each plant As Linq.LabTest In qPlants
                        .Item(rowCounter, 0) = plant.LabTestID
                        .Item(rowCounter, 1) = plant.Barcode

                        rowCounter += 1
                    Next

                End With
            End With
        Catch ex As Exception
            MessageBox.Show("Unhandled error selecting Evaluation - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        Finally
            ' Runs on the early Exit Sub and after errors too, so the wait cursor is always
            ' cleared.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
