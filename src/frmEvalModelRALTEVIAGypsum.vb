''' <summary>
''' Builds a read-mostly grid of RALTEVIA gypsum evaluation results for one scenario index, with one
''' column per paddock section evaluation that carries that model. The constructor only stores the
''' input collection and scenario. Load filters the evaluations, loads the model for the scenario,
''' lays out labelled rows through EvalModelRows, and then fills each column with
''' displayRecommendation. All handlers share one mapping: a grid column is the evaluation's
''' position in m_recommendationEvaluationCollection plus one. Area is the only row added with an
''' editable edit type. Edits pass through ValidateEdit, and AfterEdit then saves the area to the
''' paddock section and redraws that column.
''' </summary>
Public Class frmEvalModelRALTEVIAGypsum

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Nothing is loaded or drawn here; the grid is built in the Load handler from the two stored
    ''' values.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)
        MyBase.New()
        InitializeComponent()
        Me.Icon = g_iconRecommendation
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
    End Sub 'New

#End Region
    ''' <summary>
    ''' These are row keys for EvalModelRows.Add and Item. Blank is reused for both spacer rows, and
    ''' no code here looks up a cell by the Blank key.
    ''' </summary>
    Private Enum EvalModelRowIDs
        Blank = 0
        PadSect
        Area
        SSClass
        SS
        OCSS
        ECSS
        ECSE
        CAMGSS
        ESMPSS
        ESPSTATUS
        EMPSTATUS
        Rates
        Gypsum
        Analytes
        Texture
        OC
        EC
        ECEC
        CAMG
        ESP
        EMP
    End Enum
    ''' <summary>
    ''' This is the full input set, including sections that lack the gypsum model or are other crop
    ''' types.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    Private m_scenario As Integer
    ''' <summary>
    ''' This is the filtered subset shown in the grid. Index 0 is grid column 1, so the order in
    ''' this list fixes the column order.
    ''' </summary>
    Private m_recommendationEvaluationCollection As New ArrayList
    Private m_evalModelRows As EvalModelRows
    ''' <summary>
    ''' This collection is only used by getSoilHealthDescription to turn a rating number into a
    ''' graph range.
    ''' </summary>
    Private m_enterpriseAnalyteCollection As New Recommendation.EnterpriseAnalyteCollection
    Private m_dataUtil As New Data.DataUtil
    ''' <summary>
    ''' The order is required. The model must be loaded per section before displayRecommendation
    ''' reads it, and every row must exist before any cell is written.
    ''' </summary>
    Private Sub frmEvalModelRALTEVIAGypsum_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The window title comes from the reference text for the RALTEVIA gypsum model.
        Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", Recommendation.EvalModels.RALTEVIA_Gypsum)

        'For each local recommendation evaluation of which this analyses is a part, get the recommendation evaluations
        'for the required scenarios
        For Each l_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendationEvaluationCollection
            'Skip Other crop types..
            If l_localRecommendationEvaluation.otherNonTested Then
                ' Sections flagged otherNonTested never get a column, even when their evaluation
                ' has the gypsum model.
                Continue For
            End If

            'Skip recommendations that do not have the above eval model
            If l_localRecommendationEvaluation.Evaluation.EvalModelExists(Recommendation.EvalModels.RALTEVIA_Gypsum) Then
                'Get the eval model
                l_localRecommendationEvaluation(m_scenario).loadEvaluationModel(Recommendation.EvalModels.RALTEVIA_Gypsum)
                ' Only sections whose evaluation has the RALTEVIA gypsum model get a column. The order
                ' of this list becomes the column order.
                m_recommendationEvaluationCollection.Add(l_localRecommendationEvaluation)
            End If
        Next
        ' The row helper wraps grdModel and is created before the grid is resized or cleared.
        m_evalModelRows = New EvalModelRows(Me.grdModel)

        'One column per recommendation
        grdModel.Cols.Count = m_recommendationEvaluationCollection.Count + 1 ' For row labels

        ' Columns 1 to the last one hold numbers and are right aligned. Column 0 holds the row
        ' labels. For example, three sections give Cols.Count = 4, and columns 1 to 3 are aligned
        ' here.
        For l_iLoop As Integer = 1 To grdModel.Cols.Count - 1
            grdModel.Cols(l_iLoop).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Next

        'Setup the rows
        grdModel.Rows.Count = 0 'clear everything
        m_evalModelRows.Add(EvalModelRowIDs.PadSect, "PADDOCK SECTION", EvalModelRowEditType.None, Nothing, False, True, True) ' = 0
        grdModel.Rows.Fixed = 1

        ' The header style applies to row 0 across the data columns only, from column 1 to the
        ' section count, so the label column keeps its default look.
        With grdModel.GetCellRange(0, 1, 0, m_recommendationEvaluationCollection.Count)
            With .StyleNew
                .Font = New Font(.Font, FontStyle.Bold)
                .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            End With
        End With

        ' Area is given the Double edit type, which is what lets ValidateEdit and AfterEdit act on
        ' this row. Every other row uses None or Blank.
        m_evalModelRows.Add(EvalModelRowIDs.Area, "Area (ha)", EvalModelRowEditType.Double, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.SSClass, "Soil stability rating", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.SS, "Soil stability score", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.OCSS, "Organic carbon score", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ECSS, "EC score", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ECSE, "EC (se)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.CAMGSS, "Ca:Mg ratio score", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ESMPSS, "Sodicity score", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ESPSTATUS, "ESP Rating", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.EMPSTATUS, "EMP Rating", EvalModelRowEditType.None, Nothing, False, True, False)

        ' This is a spacer row between the score block and the RATES block.
        m_evalModelRows.Add(EvalModelRowIDs.Blank, "", EvalModelRowEditType.Blank, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.Rates, "RATES", EvalModelRowEditType.None, Nothing, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.Gypsum, "GYPSUM (kg/ha)", EvalModelRowEditType.None, Nothing, False, True, False)

        m_evalModelRows.Add(EvalModelRowIDs.Blank, "", EvalModelRowEditType.Blank, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.Analytes, "ANALYTES", EvalModelRowEditType.None, Nothing, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.Texture, "Texture", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.OC, "Organic carbon (%)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.EC, "EC (1:5) (dS/m)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ECEC, "ECEC (meq/100g)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.CAMG, "Ca:Mg ratio", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ESP, "Sodium % cations", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.EMP, "Magnesium % cations", EvalModelRowEditType.None, Nothing, False, True, False)

        ' The label column is sized only after every label has been added, so the widest label
        ' sets its width.
        grdModel.AutoSizeCol(0)

        'Now display the data
        For Each l_recommendationEvaluation As Recommendation.localRecommendationEvaluation In m_recommendationEvaluationCollection
            ' Each call writes one whole column.
            displayRecommendation(l_recommendationEvaluation)
        Next

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' This fills one column from the section's model, and it is called both from Load and after an
    ''' Area edit. The column comes from the list position: the third evaluation has index 2 and
    ''' goes into column 3. Because calculateModel runs on every call, a redraw after an edit shows
    ''' recalculated results.
    ''' </summary>
    Private Sub displayRecommendation(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation)

        Dim l_column As Integer = m_recommendationEvaluationCollection.IndexOf(localRecommendationEvaluation) + 1

        Dim l_evaluationModelRALTEVIAGypsum As EvaluationModel.EvaluationModelRALTEVIAGypsum
        With localRecommendationEvaluation(m_scenario)
            l_evaluationModelRALTEVIAGypsum = .EvaluationModelRALTEVIAGypsum
            l_evaluationModelRALTEVIAGypsum.calculateModel()

            ' The header cell shows the evaluation's ToString text, and the Area cell reads the
            ' paddock section's current Area.
            m_evalModelRows.Item(EvalModelRowIDs.PadSect, l_column) = localRecommendationEvaluation.ToString
            m_evalModelRows.Item(EvalModelRowIDs.Area, l_column) = localRecommendationEvaluation.PaddockSection.Area

            ' Rating rows show the text of a graph range, while score rows are rounded to two
            ' decimals by format2.
            m_evalModelRows.Item(EvalModelRowIDs.SSClass, l_column) = getSoilHealthDescription(l_evaluationModelRALTEVIAGypsum.RALTEVIAGypsum.SSCLASS)
            m_evalModelRows.Item(EvalModelRowIDs.SS, l_column) = format2(l_evaluationModelRALTEVIAGypsum.RALTEVIAGypsum.SS)
            m_evalModelRows.Item(EvalModelRowIDs.OCSS, l_column) = format2(l_evaluationModelRALTEVIAGypsum.RALTEVIAGypsum.OCSS)
            m_evalModelRows.Item(EvalModelRowIDs.ECSS, l_column) = format2(l_evaluationModelRALTEVIAGypsum.RALTEVIAGypsum.ECSS)
            m_evalModelRows.Item(EvalModelRowIDs.ECSE, l_column) = format2(l_evaluationModelRALTEVIAGypsum.RALTEVIAGypsum.ECSE)
            m_evalModelRows.Item(EvalModelRowIDs.CAMGSS, l_column) = format2(l_evaluationModelRALTEVIAGypsum.RALTEVIAGypsum.CAMGSS)
            m_evalModelRows.Item(EvalModelRowIDs.ESMPSS, l_column) = format2(l_evaluationModelRALTEVIAGypsum.RALTEVIAGypsum.ESMPSS)
            m_evalModelRows.Item(EvalModelRowIDs.ESPSTATUS, l_column) = getSoilHealthDescription(l_evaluationModelRALTEVIAGypsum.RALTEVIAGypsum.ESPSTATUS)
            m_evalModelRows.Item(EvalModelRowIDs.EMPSTATUS, l_column) = getSoilHealthDescription(l_evaluationModelRALTEVIAGypsum.RALTEVIAGypsum.EMPSTATUS)

            ' The gypsum rate is shown as a whole number, so a value of 1234.6 appears as "1235".
            m_evalModelRows.Item(EvalModelRowIDs.Gypsum, l_column) = Format(l_evaluationModelRALTEVIAGypsum.RALTEVIAGypsum.GYPSUM, "0")

            ' Texture and the analyte results go into the cells as returned, without any
            ' formatting here.
            m_evalModelRows.Item(EvalModelRowIDs.Texture, l_column) = l_evaluationModelRALTEVIAGypsum.SoilTextureText()
            m_evalModelRows.Item(EvalModelRowIDs.OC, l_column) = l_evaluationModelRALTEVIAGypsum.AnalyteResultOC
            m_evalModelRows.Item(EvalModelRowIDs.EC, l_column) = l_evaluationModelRALTEVIAGypsum.AnalyteResultEC
            m_evalModelRows.Item(EvalModelRowIDs.ECEC, l_column) = l_evaluationModelRALTEVIAGypsum.AnalyteResultECEC
            m_evalModelRows.Item(EvalModelRowIDs.CAMG, l_column) = l_evaluationModelRALTEVIAGypsum.AnalyteResultCAMG
            m_evalModelRows.Item(EvalModelRowIDs.ESP, l_column) = l_evaluationModelRALTEVIAGypsum.AnalyteResultESP
            m_evalModelRows.Item(EvalModelRowIDs.EMP, l_column) = l_evaluationModelRALTEVIAGypsum.AnalyteResultEMP
        End With
        l_evaluationModelRALTEVIAGypsum = Nothing
    End Sub
    ''' <summary>
    ''' This maps a rating number onto a graph range in blocks of ten. For example, 15 gives
    ''' (14)\10+1 = 2, 10 gives 1, and 11 gives 2. Because VB integer division truncates toward
    ''' zero, 0 gives (-1)\10+1 = 1. A null value, a missing range, or any exception all give "".
    ''' </summary>
    Private Function getSoilHealthDescription(ByVal Value As Int32?) As String
        'The row label depends on the actual graph range used in the calc (GR1 if value in 1 to 10, GR2 if value in 11 to 20 etc.)
        Try
            If Not Value.HasValue Then Return ""
            Dim l_GraphRangeNumber As Int32 = (Value.Value - 1) \ 10 + 1
            Dim l_graphRange As Recommendation.GraphRange = m_enterpriseAnalyteCollection.getGraphRange(l_GraphRangeNumber)

            If l_graphRange Is Nothing Then Return ""

            getSoilHealthDescription = l_graphRange.SoilHealthDescription

        Catch ex As Exception
            getSoilHealthDescription = ""
        End Try
    End Function
    ''' <summary>
    ''' A value that concatenates to an empty string, such as Nothing, gives "" instead of a
    ''' formatted number. Otherwise the value is shown with two decimals, so 3.456 becomes "3.46".
    ''' </summary>
    Private Function format2(ByVal value) As String
        If value & "" = "" Then
            Return ""
        End If

        Return Format(value, "0.00")
    End Function
    ''' <summary>
    ''' This runs before the cursor moves to a new cell. It stops at a negative row, a row with no
    ''' EvalModelRow in UserData, or a row whose edit type is not one of the four editable types.
    ''' </summary>
    Private Sub grdModel_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdModel.BeforeRowColChange
        Dim l_row As Integer = e.NewRange.r1
        Dim l_column As Integer = e.NewRange.c1

        'If it is a new selection and l_row is -1 - then new row added.
        If l_row < 0 Then
            Return
        End If

        Dim l_evalModelRow As EvalModelRow
        Dim l_recommendationEvaluation As Recommendation.localRecommendationEvaluation
        l_evalModelRow = grdModel.Rows(l_row).UserData
        If l_evalModelRow Is Nothing Then Return


        Select Case l_evalModelRow.EditType
            Case EvalModelRowEditType.Double, EvalModelRowEditType.DoublePercentage, EvalModelRowEditType.Integer, EvalModelRowEditType.String
            Case Else
                Exit Sub
        End Select

        'Get the recommendation
        l_recommendationEvaluation = m_recommendationEvaluationCollection(l_column - 1)

    End Sub
    Private Sub grdModel_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdModel.ValidateEdit

        ' The row's EvalModelRow carries the edit type and the optional and positive flags that
        ' the DataUtil validators use.
        Dim l_evalModelRow As EvalModelRow = grdModel.Rows(e.Row).UserData
        Dim l_text As String

        Select Case l_evalModelRow.EditType
            Case EvalModelRowEditType.Double, EvalModelRowEditType.DoublePercentage, EvalModelRowEditType.Integer, EvalModelRowEditType.String
            Case Else
                Exit Sub
        End Select
        ' The validators check the editor's pending text, because the cell does not hold the new
        ' value yet.
        l_text = grdModel.Editor.Text

        Select Case l_evalModelRow.EditType
            Case EvalModelRowEditType.Double
                If m_dataUtil.validateDouble(l_text, l_evalModelRow.OptionalValue, l_evalModelRow.PositiveValue) Then
                    e.Cancel = False
                Else
                    ' Setting Cancel to True rejects the typed value.
                    e.Cancel = True
                End If
            Case EvalModelRowEditType.DoublePercentage
                ' If a percentage fails validateDouble, it is only rejected when it is non-blank
                ' and above 100. For example, "150" is cancelled, and in other cases e.Cancel is
                ' left as it was.
                If m_dataUtil.validateDouble(l_text, l_evalModelRow.OptionalValue, l_evalModelRow.PositiveValue) Then
                    e.Cancel = False
                Else
                    If Not Data.DataUtil.isBlank(l_text) Then
                        If CDbl(l_text) > 100 Then
                            e.Cancel = True
                        End If
                    End If
                End If
            Case EvalModelRowEditType.Integer
                ' For Integer and String rows, a failed check leaves e.Cancel unchanged.
                If m_dataUtil.validateLong(l_text, l_evalModelRow.OptionalValue, l_evalModelRow.PositiveValue) Then
                    e.Cancel = False
                Else
                End If
            Case EvalModelRowEditType.String
                If Data.DataUtil.validateString(l_text, l_evalModelRow.OptionalValue) Then
                    e.Cancel = False
                Else
                End If
        End Select


    End Sub
    ''' <summary>
    ''' This runs once an edit has been accepted. It reads the new value back through
    ''' m_evalModelRows, applies an Area change to the stored paddock section, and then redraws the
    ''' column.
    ''' </summary>
    Private Sub grdModel_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdModel.AfterEdit
        Dim l_evalModelRow As EvalModelRow = grdModel.Rows(e.Row).UserData
        ' Only rows with edit type None are skipped here, so an edited Blank row would still reach
        ' the redraw.
        If l_evalModelRow.EditType = EvalModelRowEditType.None Then Exit Sub

        Dim l_value = m_evalModelRows.Item(l_evalModelRow.RowID, e.Col)
        Dim l_recommendationEvaluation As Recommendation.localRecommendationEvaluation
        Dim l_evaluationModelCSBPBNSSoil As EvaluationModel.EvaluationModelCSBPBNSSoil

        l_recommendationEvaluation = m_recommendationEvaluationCollection(e.Col - 1)
        l_evaluationModelCSBPBNSSoil = l_recommendationEvaluation(m_scenario).EvaluationModelCSBPBNSSoil

        Select Case l_evalModelRow.RowID
            Case EvalModelRowIDs.Area
                'Need to update paddock section
                Dim l_paddockSection As Data.PaddockSection = l_recommendationEvaluation.PaddockSection
                ' The section is reloaded in edit mode by its own ID before Area is assigned, so
                ' the load cannot overwrite the new area before updateDetail saves it.
                l_paddockSection.loadDetail(Data.EditModes.Edit, l_paddockSection.ID)
                l_paddockSection.Area = l_value
                ' If the save fails, the message shows LastError and the method exits without
                ' redrawing, so the column is not recalculated.
                If l_paddockSection.updateDetail(Nothing) = False Then
                    MsgBox("Error updating Paddock Section Area." & vbCrLf & _
                        "Error: " & l_paddockSection.LastError, MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                l_paddockSection = Nothing
        End Select

        ' Redrawing recalculates the model, so scores and the gypsum rate reflect the edited
        ' section.
        displayRecommendation(l_recommendationEvaluation)

        l_evaluationModelCSBPBNSSoil = Nothing
    End Sub
End Class
