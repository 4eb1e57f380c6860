''' <summary>
''' Lays out soil amendment results side by side in a grid for a single scenario, with one column
''' per paddock section. Load skips evaluations flagged otherNonTested and those without the
''' SoilMate soil amendments model, and loads that model into each remaining scenario item. It then
''' adds the labelled rows through EvalModelRows and fills each column with displayRecommendation,
''' which recalculates the model before showing rates and analytes. A section's position in
''' m_recommendationEvaluationCollection plus one is its grid column, and every handler maps columns
''' back this way. Area is the only row added with an editable type: ValidateEdit checks the typed
''' text, and AfterEdit saves it to the paddock section and redraws that column.
''' </summary>
Public Class frmEvalModelSMSoilAmendments

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' scenario is the key used to pick each section's recommendation evaluation from its
    ''' collection.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)
        MyBase.New()
        InitializeComponent()
        Me.Icon = g_iconRecommendation
        ' The collection is stored unfiltered. Load does the filtering later, so the constructor
        ' does no data work.
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
    End Sub 'New

#End Region
    ''' <summary>
    ''' Row identifiers used to address grid rows. The spacer rows all share Blank.
    ''' </summary>
    Private Enum EvalModelRowIDs
        ''' <summary>
        ''' Values follow declaration order, so PadSect is 1 and DispIndex is 20.
        ''' </summary>
        Blank = 0
        PadSect
        Area
        Model
        Rates
        Lime
        Gypsum
        Analytes
        Texture
        pH_CaCl2
        pH_H2O
        OC
        ECEC
        EC
        ExCa
        ExMg
        ExK
        ExNa
        ExAl
        ESP
        DispIndex
    End Enum
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    Private m_scenario As Integer
    ''' <summary>
    ''' Holds only the evaluations that passed Load's filters. Its index plus one is the grid
    ''' column, because column 0 holds the row labels.
    ''' </summary>
    Private m_recommendationEvaluationCollection As New ArrayList
    ''' <summary>
    ''' Created in Load once the grid exists, because it wraps grdModel.
    ''' </summary>
    Private m_evalModelRows As EvalModelRows
    Private m_dataUtil As New Data.DataUtil
    Private Sub frmEvalModelSMSoilAmendments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", Recommendation.EvalModels.SoilMate_SoilAmendments)

        'For each local recommendation evaluation of which this analyses is a part, get the recommendation evaluations
        'for the required scenarios
        For Each l_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendationEvaluationCollection
            'Skip Other crop types..
            If l_localRecommendationEvaluation.otherNonTested Then
                Continue For
            End If

            'Skip recommendations that do not have the above eval model
            If l_localRecommendationEvaluation.Evaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_SoilAmendments) Then
                'Get the eval model
                l_localRecommendationEvaluation.Item(m_scenario).loadEvaluationModel(Recommendation.EvalModels.SoilMate_SoilAmendments)
                ' Added only after its model has been loaded. displayRecommendation later reads
                ' that loaded model from the same scenario item, so skipping the load would leave
                ' it nothing to calculate.
                m_recommendationEvaluationCollection.Add(l_localRecommendationEvaluation)
            End If
        Next
        ' Built after filtering and before the column count is set, so all row additions go
        ' through it.
        m_evalModelRows = New EvalModelRows(Me.grdModel)

        'One column per recommendation
        grdModel.Cols.Count = m_recommendationEvaluationCollection.Count + 1 ' For row labels

        ' Starts at 1 so the label column stays left aligned. For example, three sections give
        ' four columns, and columns 1 to 3 are right aligned. With no sections the loop does not
        ' run.
        For l_iLoop As Integer = 1 To grdModel.Cols.Count - 1
            grdModel.Cols(l_iLoop).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Next

        'Setup the rows
        grdModel.Rows.Count = 0 'clear everything
        ' The grid was just emptied, so this heading becomes row 0.
        m_evalModelRows.Add(EvalModelRowIDs.PadSect, "PADDOCK SECTION", EvalModelRowEditType.None, Nothing, False, True, True) ' = 0
        ' Set after row 0 exists, so the paddock section names in that row act as a fixed header.
        grdModel.Rows.Fixed = 1

        ' Covers columns 1 to the section count in row 0, so only the section names are bolded and
        ' centred, not the label cell.
        With grdModel.GetCellRange(0, 1, 0, m_recommendationEvaluationCollection.Count)
            With .StyleNew
                .Font = New Font(.Font, FontStyle.Bold)
                .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            End With
        End With

        ' Area is the only row given an editable type. The other rows use None or Blank.
        m_evalModelRows.Add(EvalModelRowIDs.Area, "Area (ha)", EvalModelRowEditType.Double, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.Model, "Model", EvalModelRowEditType.None, Nothing, False, True, False)

        ' Spacer row that separates the heading groups. It shares the Blank ID with the other
        ' spacer.
        m_evalModelRows.Add(EvalModelRowIDs.Blank, "", EvalModelRowEditType.Blank, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.Rates, "RATES", EvalModelRowEditType.None, Nothing, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.Lime, "LIME (kg/ha)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.Gypsum, "GYPSUM (kg/ha)", EvalModelRowEditType.None, Nothing, False, True, False)

        m_evalModelRows.Add(EvalModelRowIDs.Blank, "", EvalModelRowEditType.Blank, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.Analytes, "ANALYTES", EvalModelRowEditType.None, Nothing, False, True, True)
        m_evalModelRows.Add(EvalModelRowIDs.Texture, "Texture", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.pH_CaCl2, "pH (CaCl2)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.pH_H2O, "pH (H2O)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.OC, "Organic carbon (%)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ECEC, "ECEC (meq/100g)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.EC, "EC (1:5) (dS/m)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ExCa, "Exchangeable Ca (meq/100g)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ExMg, "Exchangeable Mg (meq/100g)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ExK, "Exchangeable K (meq/100g)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ExNa, "Exchangeable Na (meq/100g)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ExAl, "Exchangeable Al (meq/100g)", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.ESP, "Sodium % cations", EvalModelRowEditType.None, Nothing, False, True, False)
        m_evalModelRows.Add(EvalModelRowIDs.DispIndex, "Dispersion index", EvalModelRowEditType.None, Nothing, False, True, False)

        ' Runs after every label has been added, so the widest label sets the width. The data
        ' columns are not auto-sized here.
        grdModel.AutoSizeCol(0)

        'Now display the data
        For Each l_recommendationEvaluation As Recommendation.localRecommendationEvaluation In m_recommendationEvaluationCollection
            ' Columns are filled in collection order, which matches the column numbers given by
            ' IndexOf.
            displayRecommendation(l_recommendationEvaluation)
        Next

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub displayRecommendation(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation)

        ' IndexOf returns the first match, so the third section (index 2) lands in column 3.
        Dim l_column As Integer = m_recommendationEvaluationCollection.IndexOf(localRecommendationEvaluation) + 1

        Dim l_evaluationModelSMSoilAmendments As EvaluationModel.EvaluationModelSMSoilAmendments
        With localRecommendationEvaluation.Item(m_scenario)
            l_evaluationModelSMSoilAmendments = .EvaluationModelSMSoilAmendments
            ' The model is recalculated on every display, so a redraw after an Area edit shows
            ' results based on the new area.
            l_evaluationModelSMSoilAmendments.calculateModel()

            m_evalModelRows.Item(EvalModelRowIDs.PadSect, l_column) = localRecommendationEvaluation.ToString
            ' The area is written as is, without format2, so it does not get two fixed decimals.
            m_evalModelRows.Item(EvalModelRowIDs.Area, l_column) = localRecommendationEvaluation.PaddockSection.Area

            With l_evaluationModelSMSoilAmendments
                m_evalModelRows.Item(EvalModelRowIDs.Model, l_column) = .SoilAmendmentsModel.ToString
                ' The rates are the ones of the model the calculation chose.
                Select Case .SoilAmendmentsModel
                    Case EvaluationModel.EvaluationModelSMSoilAmendments.SoilAmendmentsModels.LimeMate
                        m_evalModelRows.Item(EvalModelRowIDs.Lime, l_column) = format2(.RateLime_LimeMate)
                        ' LimeMate gives no gypsum rate, so the cell is cleared rather than left
                        ' with an earlier value.
                        m_evalModelRows.Item(EvalModelRowIDs.Gypsum, l_column) = ""
                    Case EvaluationModel.EvaluationModelSMSoilAmendments.SoilAmendmentsModels.SodiCalc
                        m_evalModelRows.Item(EvalModelRowIDs.Lime, l_column) = format2(.RateLime_SodiCalc)
                        m_evalModelRows.Item(EvalModelRowIDs.Gypsum, l_column) = format2(.RateGypsum_SodiCalc)
                    Case Else
                        ' Both rate cells are cleared for any other model, so a redraw never keeps
                        ' old rates.
                        m_evalModelRows.Item(EvalModelRowIDs.Lime, l_column) = ""
                        m_evalModelRows.Item(EvalModelRowIDs.Gypsum, l_column) = ""
                End Select

                ' A section with no texture shows a blank cell instead of failing on Description.
                m_evalModelRows.Item(EvalModelRowIDs.Texture, l_column) = If(.SoilTexture Is Nothing, "", .SoilTexture.Description)
                ' Each analyte goes through format2, so missing results show blank and numbers
                ' show two decimals.
                m_evalModelRows.Item(EvalModelRowIDs.pH_CaCl2, l_column) = format2(.AnalyteResultpH_CaCl2)
                m_evalModelRows.Item(EvalModelRowIDs.pH_H2O, l_column) = format2(.AnalyteResultpH_H2O)
                m_evalModelRows.Item(EvalModelRowIDs.OC, l_column) = format2(.AnalyteResultOC)
                m_evalModelRows.Item(EvalModelRowIDs.ECEC, l_column) = format2(.AnalyteResulteCEC)
                m_evalModelRows.Item(EvalModelRowIDs.EC, l_column) = format2(.AnalyteResultEC)
                m_evalModelRows.Item(EvalModelRowIDs.ExCa, l_column) = format2(.AnalyteResultExCa)
                m_evalModelRows.Item(EvalModelRowIDs.ExMg, l_column) = format2(.AnalyteResultExMg)
                m_evalModelRows.Item(EvalModelRowIDs.ExK, l_column) = format2(.AnalyteResultExK)
                m_evalModelRows.Item(EvalModelRowIDs.ExNa, l_column) = format2(.AnalyteResultExNa)
                m_evalModelRows.Item(EvalModelRowIDs.ExAl, l_column) = format2(.AnalyteResultExAl)
                m_evalModelRows.Item(EvalModelRowIDs.ESP, l_column) = format2(.AnalyteResultESP)
                m_evalModelRows.Item(EvalModelRowIDs.DispIndex, l_column) = format2(.AnalyteResultDispIndex)
            End With
        End With
        l_evaluationModelSMSoilAmendments = Nothing
    End Sub
    ''' <summary>
    ''' The parameter is untyped, so numbers, strings and Nothing are all accepted.
    ''' </summary>
    Private Function format2(ByVal value) As String
        ' Nothing and empty values both concatenate to "", so they display blank instead of being
        ' passed to Format.
        If value & "" = "" Then
            Return ""
        End If

        ' Two fixed decimals, for example 3.456 becomes "3.46" and 2 becomes "2.00".
        Return Format(value, "0.00")
    End Function
    Private Sub grdModel_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdModel.BeforeRowColChange
        ' r1 and c1 are the top-left cell of the range about to be selected.
        Dim l_row As Integer = e.NewRange.r1
        Dim l_column As Integer = e.NewRange.c1

        'If it is a new selection and l_row is -1 - then new row added.
        If l_row < 0 Then
            Return
        End If

        Dim l_evalModelRow As EvalModelRow
        Dim l_recommendationEvaluation As Recommendation.localRecommendationEvaluation
        ' The row's UserData is read as its EvalModelRow. Rows created in Load are expected to
        ' carry one.
        l_evalModelRow = grdModel.Rows(l_row).UserData
        ' Rows without an EvalModelRow attached are ignored.
        If l_evalModelRow Is Nothing Then Return


        ' Only editable row types continue past this point.
        Select Case l_evalModelRow.EditType
            ' The listed edit types fall through to the lookup below. Any other type exits.
            Case EvalModelRowEditType.Double, EvalModelRowEditType.DoublePercentage, EvalModelRowEditType.Integer, EvalModelRowEditType.String
            Case Else
                Exit Sub
        End Select

        'Get the recommendation
        l_recommendationEvaluation = m_recommendationEvaluationCollection(l_column - 1)

    End Sub
    Private Sub grdModel_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdModel.ValidateEdit

        ' Reads the same per-row metadata as the other grid handlers to choose the validation
        ' rule.
        Dim l_evalModelRow As EvalModelRow = grdModel.Rows(e.Row).UserData
        Dim l_text As String

        ' Non-editable rows leave the edit uncancelled and unvalidated here.
        Select Case l_evalModelRow.EditType
            Case EvalModelRowEditType.Double, EvalModelRowEditType.DoublePercentage, EvalModelRowEditType.Integer, EvalModelRowEditType.String
            Case Else
                Exit Sub
        End Select
        ' The editor's pending text is checked because the cell does not hold the new value until
        ' the edit is accepted.
        l_text = grdModel.Editor.Text

        Select Case l_evalModelRow.EditType
            Case EvalModelRowEditType.Double
                ' The row's OptionalValue and PositiveValue flags decide whether blank or negative
                ' text passes. Setting Cancel to True keeps the cell in edit mode until the text
                ' is valid.
                If m_dataUtil.validateDouble(l_text, l_evalModelRow.OptionalValue, l_evalModelRow.PositiveValue) Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            Case EvalModelRowEditType.DoublePercentage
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
        ' Looks up the edited row's metadata to find which value changed.
        Dim l_evalModelRow As EvalModelRow = grdModel.Rows(e.Row).UserData
        ' Rows with no edit type are left alone, so no save or redraw happens for them.
        If l_evalModelRow.EditType = EvalModelRowEditType.None Then Exit Sub

        ' The value is read back from the grid after the edit, so it is the committed cell content
        ' rather than the editor text.
        Dim l_value = m_evalModelRows.Item(l_evalModelRow.RowID, e.Col)
        Dim l_recommendationEvaluation As Recommendation.localRecommendationEvaluation

        ' Maps the grid column back to its section, for example column 2 gives collection index 1.
        l_recommendationEvaluation = m_recommendationEvaluationCollection(e.Col - 1)

        Select Case l_evalModelRow.RowID
            ' Area is the only row ID with a save step. Other editable IDs would just trigger the
            ' redraw below.
            Case EvalModelRowIDs.Area
                'Need to update paddock section
                Dim l_paddockSection As Data.PaddockSection = l_recommendationEvaluation.PaddockSection
                ' The section's record is reloaded in edit mode before Area changes. updateDetail
                ' then saves against that stored record.
                l_paddockSection.loadDetail(Data.EditModes.Edit, l_paddockSection.ID)
                ' The committed grid value is assigned directly to the section's Area.
                l_paddockSection.Area = l_value
                ' If the save fails, the routine exits before redisplaying. The cell keeps the
                ' typed value even though it was not stored.
                If l_paddockSection.updateDetail(Nothing) = False Then
                    ' The message shows the section's LastError so the user sees why the save was
                    ' rejected.
                    MsgBox("Error updating Paddock Section Area." & vbCrLf & _
                        "Error: " & l_paddockSection.LastError, MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                l_paddockSection = Nothing
        End Select

        ' Recalculates and redraws only this section's column, so its scores follow the saved
        ' area.
        displayRecommendation(l_recommendationEvaluation)

    End Sub
End Class
