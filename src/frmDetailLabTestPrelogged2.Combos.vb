' Fills the form's combo boxes from database tables, swaps a combo for a read-only text box, and
' checks the nutrient-model inputs for sample rows that have an evaluation. Each LoadCombo
' overload hands its arguments to a matching m_dataUtil.populateCombo overload, always sorting
' ascending and preselecting SelectedID. When loading fails, a warning shows the combo name, the
' table and m_dataUtil.lastError, and the form carries on. checkEvaluations walks the sample grid,
' builds an Evaluation for each row that names one, and runs the grain or cotton validators that
' apply to it.
Imports SoilMate.Data
Imports SoilMate.SharedClasses
Imports SoilMate.Recommendation

Partial Public Class frmDetailLabTestPrelogged2
    Inherits Form

    ''' <summary>
    ''' This overload alone passes a criteria string, and it passes False for both trailing flags
    ''' where the other overloads pass True.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal myCriteria As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Table, Combo, myCriteria, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, False, False) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Uses the "Description" column for display and ordering, so Table must have a column with
    ''' that name.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)

        If Not m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)

        If Not m_dataUtil.populateCombo(Combo, Table, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Also passes whereColumn and whereID through to populateCombo alongside the usual ID and
    ''' description columns.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal whereColumn As String, ByVal whereID As Long, ByVal ColID As String, ByVal ColDesc As String)

        If Not m_dataUtil.populateCombo(Combo, Table, whereColumn, whereID, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Puts the text box exactly where the combo was, with the same size and tab order, so the
    ''' display looks unchanged but can't be edited. The combo is only hidden, not removed, so code
    ''' that reads it still works. The combo must already have a parent container.
    ''' </summary>
    Private Function MakeTextBoxFromComboBox(ByVal combo As ComboBox, ByVal value As String) As TextBox

        Dim myTextBox As New TextBox

        myTextBox.Size = combo.Size
        myTextBox.Location = combo.Location
        myTextBox.ReadOnly = True

        myTextBox.Text = value
        myTextBox.TabIndex = combo.TabIndex
        combo.Parent.Controls.Add(myTextBox)
        combo.Visible = False

        Return myTextBox

    End Function

#Region "Validation"

    Private Function checkEvaluations(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal ValidateFail As Boolean) As Boolean

        Const FN As String = "checkEvaluations"
        ' The result starts True and is only ever ANDed with validator results, so a grid with no
        ' data rows, or with no rows that have an evaluation, passes.
        checkEvaluations = True

        Dim myRow As C1.Win.C1FlexGrid.Row
        Dim myEvalID As Integer?
        Dim myEval As SoilMate.Recommendation.Evaluation = Nothing

        For i As Integer = myGrid.Rows.Fixed To myGrid.Rows.Count - 1

            myRow = grid_Samples.Rows(i)
            ' Resetting for each row stops the previous row's evaluation from running validators
            ' for a row that has none.
            myEval = Nothing

            If myRow("Barcode") <> "" Then
                If myRow("Evaluation") <> "" Then
                    ' Evaluation text containing "[0]" counts as no evaluation, so that row is
                    ' skipped.
                    If (myRow("Evaluation").ToString <> "<No Evaluation> [0]") And (Not myRow("Evaluation").ToString.Contains("[0]")) Then

                        myEvalID = getEvalIDFromRow(CStr(myRow("Evaluation")))
                        myEval = New SoilMate.Recommendation.Evaluation(myEvalID.Value)

                    End If
                End If
                If Not myEval Is Nothing Then
                    ' Grain is tested first, so a row whose evaluation has both models runs only
                    ' the grain validators.
                    If myEval.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then
                        ' VB's And does not short-circuit, so every validator in the block runs,
                        ' not just those up to the first failure.
                        checkEvaluations = checkEvaluations And validateGrainSampleDepthFrom()
                        checkEvaluations = checkEvaluations And validateGrainSampleDepthTo()
                        checkEvaluations = checkEvaluations And validateGrainBulkDensity()
                        checkEvaluations = checkEvaluations And validateGrainTargetYield()
                        checkEvaluations = checkEvaluations And validateGrainTargetProtein()
                    ElseIf myEval.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then
                        checkEvaluations = checkEvaluations And validateCottonSampleDepthFrom()
                        checkEvaluations = checkEvaluations And validateCottonSampleDepthTo()
                        checkEvaluations = checkEvaluations And validateCottonBulkDensity()
                        checkEvaluations = checkEvaluations And validateCottonTargetYield()
                        checkEvaluations = checkEvaluations And validateCottonNAppliedPreplant()
                    End If
                End If
            End If

        Next i

    End Function

#End Region

End Class
