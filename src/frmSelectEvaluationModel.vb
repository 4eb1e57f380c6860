Imports System.Data.OleDb

''' <summary>
''' Lists the Description of each row in dtEvalModels and hands the chosen EvalModelID to
''' subLoadEvalModel. OK has no DialogResult, so the form stays open after the model loads, and only
''' Close ends it.
''' </summary>
Public Class frmSelectEvaluationModel
    'public properties
    Public dtEvalModels As DataTable
    ''' <summary>
    ''' Must be set before the form is shown, because both the OK button and the grid button invoke
    ''' it.
    ''' </summary>
    Public subLoadEvalModel As frmDetailRecommendation.delegateLoadEvalModel

    'passes back the model selected through the grid button click, or OK button click.
    'if ever became a public property, returns the default 0 (invalid evaluation model)
    'when procedure is not called or ended.
    Private _evalModel As Recommendation.EvalModels = Recommendation.EvalModels.Invalid

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'change the icon to the SoilMate icon
        Me.Icon = My.Resources.SoilMate
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmSelectEvaluationModel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With grdEvaluationModels
            .Cols.Count = 1
            .Cols.Fixed = 0
            ' Row 0 is the header, so 3 models give 4 grid rows and grid row n shows table row n -
            ' 1.
            .Rows.Count = dtEvalModels.Rows.Count + 1

            'define button on column 0
            .Cols(0).ComboList = "..."
            .Item(0, 0) = "Evaluation Model"

            Dim intRow As Integer = 1
            Dim drow As DataRow
            For Each drow In dtEvalModels.Rows
                .Item(intRow, 0) = drow.Item("Description")
                intRow += 1
            Next


            .ExtendLastCol = True
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Grid row 1 maps to table row 0 because of the header row.
        _evalModel = CType(dtEvalModels.Rows(grdEvaluationModels.Row - 1).Item("EvalModelID"), Recommendation.EvalModels)
        subLoadEvalModel.Invoke(_evalModel)
    End Sub

    Private Sub grdEvaluationModels_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEvaluationModels.CellButtonClick
        ' Uses the row of the clicked cell button, not the current row.
        _evalModel = CType(dtEvalModels.Rows(e.Row - 1).Item("EvalModelID"), Recommendation.EvalModels)
        subLoadEvalModel.Invoke(_evalModel)

    End Sub
End Class
