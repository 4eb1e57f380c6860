''' <summary>
''' Shows, for one scenario, the RALTEVIA lime evaluation model of each tested paddock section that
''' has that model, with one grid column per section beside a column of row labels. Load picks the
''' sections and loads their models. It then builds the labelled rows through EvalModelRows and
''' fills each column with displayRecommendation, which recalculates the model before showing its
''' inputs, pH rating, lime rate and analytes. Area and NV of lime are the only rows added as
''' editable (Double). ValidateEdit checks the typed text against the row's edit type. AfterEdit
''' saves Area to the paddock section, or NV of lime to a saved setting, then redisplays the
''' affected columns.
''' </summary>
Public Class frmEvalModelRALTEVIALime

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)
        ' The scenario number is kept and later passed to Item() to pick which evaluation of each
        ' section is shown and recalculated.
        MyBase.New()
        InitializeComponent()
        Me.Icon = g_iconRecommendation
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
    End Sub 'New

#End Region
    ''' <summary>
    ''' Row keys for EvalModelRows.Add and Item, so cells are addressed by meaning rather than by
    ''' grid row number.
    ''' </summary>
    Private Enum EvalModelRowIDs
        Blank = 0
        PadSect
        Area
        pHDesired
        BufferCapacity
        NVofLime
        pHStatus
        Rates
        Lime
        Analytes
        Texture
        pH
        OC
        Gravel
    End Enum
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    Private m_scenario As Integer
    ''' <summary>
    ''' Holds only the sections kept by Load, in column order; its index plus one is the grid column
    ''' of that section.
    ''' </summary>
    Private m_recommendationEvaluationCollection As New ArrayList
    Private m_evalModelRows As EvalModelRows
    Private m_enterpriseAnalyteCollection As New Recommendation.EnterpriseAnalyteCollection
    Private m_dataUtil As New Data.DataUtil
    Private Sub frmEvalModelRALTEVIALime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor covers model loading and calculation for every section; it is reset at
        ' the end of Load.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The window caption takes the model's name from the Ref_EvalModel reference text.
        Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", Recommendation.EvalModels.RALTEVIA_Lime)

        'For each local recommendation evaluation of which this analyses is a part, get the recommendation evaluations
        'for the required scenarios
        For Each l_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendationEvaluationCollection
            'Skip Other crop types..
            If l_localRecommendationEvaluation.otherNonTested Then
                ' Sections flagged otherNonTested get no column and no model load.
                Continue For
            End If

            'Skip recommendations that do not have the above eval model
            If l_localRecommendationEvaluation.Evaluation.EvalModelExists(Recommendation.EvalModels.RALTEVIA_Lime) Then
                'Get the eval model
                l_localRecommendationEvaluation.Item(m_scenario).loadEvaluationModel(Recommendation.EvalModels.RALTEVIA_Lime)
                ' The model is loaded for the chosen scenario before the section is listed,
                ' because displayRecommendation reads EvaluationModelRALTEVIALime from that
                ' scenario.
                m_recommendationEvaluationCollection.Add(l_localRecommendationEvaluation)
            End If
        Next
        ' EvalModelRows wraps grdModel and is used for every row added below and for every cell
        ' read or written later.
        m_evalModelRows = New EvalModelRows(Me.grdModel)

        'One column per recommendation
        grdModel.Cols.Count = m_recommendationEvaluationCollection.Count + 1 ' For row labels

        ' Columns 1 to Count-1 hold numbers and are right-aligned; column 0 keeps the labels. With
        ' no sections, Count is 1 and the loop does not run.
        For l_iLoop As Integer = 1 To grdModel.Cols.Count - 1
            grdModel.Cols(l_iLoop).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Next

        'Setup the rows
        grdModel.Rows.Count = 0 'clear everything
        ' Rows were just cleared, so PADDOCK SECTION becomes row 0, and setting Rows.Fixed to 1
        ' afterwards turns it into the fixed header that shows each section's name.
        m_evalModelRows.Add(EvalModelRowIDs.PadSect, "PADDOCK SECTION", EvalModelRowEditType.None, Nothing, False, True, True) ' = 0
        grdModel.Rows.Fixed = 1

        ' Row 0, columns 1 to the section count: the section names in the header are bold and
        ' centred.
        With grdModel.GetCellRange(0, 1, 0, m_recommendationEvaluationCollection.Count)
            With .StyleNew
                .Font = New Font(.Font, FontStyle.Bold)
                .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            End With
        End With

        m_evalModelRows.Add(EvalModelRowIDs.Area, "Area (ha)", EvalModelRowEditType.Double, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.pHDesired, "Desired pH", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.BufferCapacity, "Buffer capacity", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.NVofLime, "NV of lime", EvalModelRowEditType.Double, Nothing, True, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.pHStatus, "pH Rating", EvalModelRowEditType.None, Nothing, False, True, False)

        m_evalModelRows.Add(EvalModelRowIDs.Blank, "", EvalModelRowEditType.Blank, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.Rates, "RATES", EvalModelRowEditType.None, Nothing, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.Lime, "LIME (kg/ha)", EvalModelRowEditType.None, Nothing, False, True, False)

        m_evalModelRows.Add(EvalModelRowIDs.Blank, "", EvalModelRowEditType.Blank, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.Analytes, "ANALYTES", EvalModelRowEditType.None, Nothing, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.Texture, "Texture", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.pH, "pH", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.OC, "Organic carbon (%)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.Gravel, "Gravel (%)", EvalModelRowEditType.None, Nothing, False, True, False)

        ' Sized after every label is in place, so the longest label sets the width of column 0.
        grdModel.AutoSizeCol(0)

        'Now display the data
        For Each l_recommendationEvaluation As Recommendation.localRecommendationEvaluation In m_recommendationEvaluationCollection
            ' Data is written only after all rows exist, since Item finds a cell by row ID and
            ' column.
            displayRecommendation(l_recommendationEvaluation)
        Next

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub displayRecommendation(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation)

        ' The column is the section's list position plus one; for example, the third kept section
        ' has IndexOf 2 and goes in column 3.
        Dim l_column As Integer = m_recommendationEvaluationCollection.IndexOf(localRecommendationEvaluation) + 1

        Dim l_evaluationModelRALTEVIALime As EvaluationModel.EvaluationModelRALTEVIALime
        With localRecommendationEvaluation.Item(m_scenario)
            l_evaluationModelRALTEVIALime = .EvaluationModelRALTEVIALime
            ' Recalculated on every display, so a changed area or NV of lime setting is reflected
            ' before the values are read.
            l_evaluationModelRALTEVIALime.calculateModel()

            m_evalModelRows.Item(EvalModelRowIDs.PadSect, l_column) = localRecommendationEvaluation.ToString
            m_evalModelRows.Item(EvalModelRowIDs.Area, l_column) = localRecommendationEvaluation.PaddockSection.Area

            m_evalModelRows.Item(EvalModelRowIDs.pHDesired, l_column) = format2(l_evaluationModelRALTEVIALime.pHDesired)
            m_evalModelRows.Item(EvalModelRowIDs.BufferCapacity, l_column) = format2(l_evaluationModelRALTEVIALime.BufferCapacity)
            m_evalModelRows.Item(EvalModelRowIDs.NVofLime, l_column) = format2(l_evaluationModelRALTEVIALime.NVofLime)
            ' PHSTATUS is converted to an integer and turned into a rating text through its graph
            ' range.
            m_evalModelRows.Item(EvalModelRowIDs.pHStatus, l_column) = getSoilHealthDescription(CInt(l_evaluationModelRALTEVIALime.RALTEVIALime.PHSTATUS))

            ' The lime rate is shown with one decimal, e.g. 1234.56 becomes "1234.6".
            m_evalModelRows.Item(EvalModelRowIDs.Lime, l_column) = Format(l_evaluationModelRALTEVIALime.RALTEVIALime.LIME, "0.0")

            m_evalModelRows.Item(EvalModelRowIDs.Texture, l_column) = l_evaluationModelRALTEVIALime.SoilTextureText()
            m_evalModelRows.Item(EvalModelRowIDs.pH, l_column) = l_evaluationModelRALTEVIALime.AnalyteResultPH
            m_evalModelRows.Item(EvalModelRowIDs.OC, l_column) = l_evaluationModelRALTEVIALime.OC
            m_evalModelRows.Item(EvalModelRowIDs.Gravel, l_column) = l_evaluationModelRALTEVIALime.Gravel
        End With
        l_evaluationModelRALTEVIALime = Nothing
    End Sub
    Private Function getSoilHealthDescription(ByVal Value As Int32?) As String
        'The row label depends on the actual graph range used in the calc (GR1 if value in 1 to 10, GR2 if value in 11 to 20 etc.)
        Try
            If Not Value.HasValue Then Return ""
            ' Values are grouped in bands of ten using integer division: 1 to 10 gives range 1, 11
            ' to 20 gives range 2, and 25 gives (24\10)+1 = 3.
            Dim l_GraphRangeNumber As Int32 = (Value.Value - 1) \ 10 + 1
            Dim l_graphRange As Recommendation.GraphRange = m_enterpriseAnalyteCollection.getGraphRange(l_GraphRangeNumber)

            ' A range number that has no graph range gives an empty rating. Any exception in the
            ' lookup does the same.
            If l_graphRange Is Nothing Then Return ""

            getSoilHealthDescription = l_graphRange.SoilHealthDescription

        Catch ex As Exception
            getSoilHealthDescription = ""
        End Try
    End Function
    Private Function format2(ByVal value) As String
        ' Appending "" turns Nothing into an empty string, so a missing value shows a blank cell
        ' rather than "0.00".
        If value & "" = "" Then
            Return ""
        End If

        ' Two decimals, e.g. 6.5 becomes "6.50".
        Return Format(value, "0.00")
    End Function
    Private Sub grdModel_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdModel.BeforeRowColChange
        ' Only the top-left cell of the new selection is considered.
        Dim l_row As Integer = e.NewRange.r1
        Dim l_column As Integer = e.NewRange.c1

        'If it is a new selection and l_row is -1 - then new row added.
        If l_row < 0 Then
            Return
        End If

        Dim l_evalModelRow As EvalModelRow
        Dim l_recommendationEvaluation As Recommendation.localRecommendationEvaluation
        ' Each grid row's UserData holds its EvalModelRow. Rows with none, and rows that are not
        ' of an editable type, are left alone.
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

        Dim l_evalModelRow As EvalModelRow = grdModel.Rows(e.Row).UserData
        Dim l_text As String

        ' Rows of other types, such as None or Blank, leave e.Cancel untouched.
        Select Case l_evalModelRow.EditType
            Case EvalModelRowEditType.Double, EvalModelRowEditType.DoublePercentage, EvalModelRowEditType.Integer, EvalModelRowEditType.String
            Case Else
                Exit Sub
        End Select
        ' The editor's text is checked before the grid commits it to the cell.
        l_text = grdModel.Editor.Text

        Select Case l_evalModelRow.EditType
            Case EvalModelRowEditType.Double
                ' For Double rows the edit is cancelled exactly when validateDouble rejects the
                ' text under the row's OptionalValue and PositiveValue settings.
                If m_dataUtil.validateDouble(l_text, l_evalModelRow.OptionalValue, l_evalModelRow.PositiveValue) Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            Case EvalModelRowEditType.DoublePercentage
                If m_dataUtil.validateDouble(l_text, l_evalModelRow.OptionalValue, l_evalModelRow.PositiveValue) Then
                    e.Cancel = False
                Else
                    ' For percentage rows the edit is cancelled only when validateDouble rejects
                    ' the text and the text is non-blank and above 100, e.g. "150"; otherwise
                    ' e.Cancel keeps its prior value.
                    If Not Data.DataUtil.isBlank(l_text) Then
                        If CDbl(l_text) > 100 Then
                            e.Cancel = True
                        End If
                    End If
                End If
            Case EvalModelRowEditType.Integer
                ' Integer and String rows only ever set e.Cancel to False; a failed check leaves
                ' it as it was.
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
    Private Sub grdModel_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdModel.AfterEdit
        Dim l_evalModelRow As EvalModelRow = grdModel.Rows(e.Row).UserData
        If l_evalModelRow.EditType = EvalModelRowEditType.None Then Exit Sub

        ' The committed value is read back from the grid through EvalModelRows, not from the
        ' editor.
        Dim l_value = m_evalModelRows.Item(l_evalModelRow.RowID, e.Col)
        Dim l_recommendationEvaluation As Recommendation.localRecommendationEvaluation

        ' Column 1 maps to list index 0, matching the layout built in Load.
        l_recommendationEvaluation = m_recommendationEvaluationCollection(e.Col - 1)

        Select Case l_evalModelRow.RowID
            Case EvalModelRowIDs.Area
                'Need to update paddock section
                Dim l_paddockSection As Data.PaddockSection = l_recommendationEvaluation.PaddockSection
                ' The section's stored detail is reloaded in edit mode before Area is set and
                ' updateDetail is called.
                l_paddockSection.loadDetail(Data.EditModes.Edit, l_paddockSection.ID)
                l_paddockSection.Area = l_value
                If l_paddockSection.updateDetail(Nothing) = False Then
                    MsgBox("Error updating Paddock Section Area." & vbCrLf & _
                        "Error: " & l_paddockSection.LastError, MsgBoxStyle.Exclamation)
                    ' When the update fails, the column is not redisplayed.
                    Exit Sub
                End If
                l_paddockSection = Nothing
            Case EvalModelRowIDs.NVofLime
                ' EvaluationModelRALTEVIALime.getNVOfLime reads this setting, under this form's
                ' name, for every section; a blank value lets the model work the NV out again.
                SaveSetting(ApplicationTitle, "frmEvalModelRALTEVIALime", "NVofLime", l_value & "")
                ' Every column is redisplayed because the setting is shared by all sections, and
                ' each redisplay recalculates that section's model.
                For Each l_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_recommendationEvaluationCollection
                    displayRecommendation(l_localRecommendationEvaluation)
                Next
                Exit Sub
        End Select

        ' Other edits, such as Area, redisplay and recalculate only the edited section's column.
        displayRecommendation(l_recommendationEvaluation)

    End Sub
End Class
