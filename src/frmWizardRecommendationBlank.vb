''' <summary>
''' Creates an empty draft recommendation for one paddock and growing season, with one evaluation
''' per chosen management zone and paddock section. On load it climbs from the explorer node it was
''' given to fill in the farm, paddock, season and, for a paddock-section node, a first grid row.
''' The selection buttons and grid handlers then edit m_gridRecommendations, which displayGrid
''' redraws into grdRecommendation with list index i at grid row i+1. Finish calls
''' createBlankRecommendation, which writes the recommendation, its evaluations in grid order and
''' one analyte row per nutrient. It sets DialogResult to OK only when the recommendation record was
''' saved, and callers then read the new key through newRecommendationID.
''' </summary>
Public Class frmWizardRecommendationBlank
    ''' <summary>
    ''' Only stores the node here; all data loading waits for the Load handler, which reads
    ''' m_explorer's runtime type and m_nodeID.
    ''' </summary>
    Public Sub New(ByVal Explorer As Data.Explorer, ByVal NodeID As Long)

        InitializeComponent()
        Me.Icon = g_iconRecommendation
        Me.m_explorer = Explorer
        Me.m_nodeID = NodeID
    End Sub

    ''' <summary>
    ''' Its runtime type picks which level of the hierarchy m_nodeID identifies in the Load handler.
    ''' </summary>
    Private m_explorer As Data.Explorer
    Private m_nodeID As Long
    Private m_farm As Data.Farm = Nothing
    Private m_paddock As Data.Paddock = Nothing
    Private m_seasonYear As Data.SeasonYear = Nothing
    Private m_managementZone As Data.ManagementZone = Nothing
    Private m_paddockSection As Data.PaddockSection = Nothing
    Private m_recommendation As Data.Recommendation = Nothing
    ''' <summary>
    ''' Ordered list of gridRecommendation rows; this order is the display order and becomes each
    ''' evaluation's Sequence, and index i appears at grid row i+1 because row 0 is the header.
    ''' </summary>
    Private m_gridRecommendations As New ArrayList
    Private m_dataUtil As New Data.DataUtil
    ''' <summary>
    ''' One grid row, a management zone and one of its paddock sections; displayGrid and
    ''' createBlankRecommendation read both without null checks, and every place that adds a row
    ''' sets both.
    ''' </summary>
    Private Class gridRecommendation
        Public ManagementZone As Data.ManagementZone = Nothing
        Public PaddockSection As Data.PaddockSection = Nothing
    End Class
    ''' <summary>
    ''' Returns -1 until Finish has saved a recommendation, and also after a failed save, because
    ''' createBlankRecommendation clears m_recommendation in that case.
    ''' </summary>
    Public ReadOnly Property newRecommendationID() As Long
        Get
            If m_recommendation Is Nothing Then
                Return -1
            End If

            Return m_recommendation.ID
        End Get
    End Property

    ''' <summary>
    ''' Each branch loads the given node, then each parent through the keys it exposes; for a
    ''' paddock section the chain is section, zone, season year, paddock, farm. A Farm or Paddock
    ''' node leaves m_seasonYear empty, and a Farm node also leaves m_paddock empty, so the user
    ''' must pick these before any row can be added.
    ''' </summary>
    Private Sub frmWizardRecommendationBlank_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        If TypeOf (m_explorer) Is Data.Farm Then
            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, m_nodeID)

        ElseIf TypeOf (m_explorer) Is Data.Paddock Then
            m_paddock = New Data.Paddock
            m_paddock.loadDetail(Data.EditModes.Edit, m_nodeID)
            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, m_paddock.FarmID)

        ElseIf TypeOf (m_explorer) Is Data.SeasonYear Then
            m_seasonYear = New Data.SeasonYear
            m_seasonYear.loadDetail(Data.EditModes.Edit, m_nodeID)
            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, DirectCast(m_explorer, Data.SeasonYear).FarmID)

        ElseIf TypeOf (m_explorer) Is Data.ManagementZone Then
            m_managementZone = New Data.ManagementZone
            m_managementZone.loadDetail(Data.EditModes.Edit, m_nodeID)
            m_seasonYear = New Data.SeasonYear
            m_seasonYear.loadDetail(Data.EditModes.Edit, m_managementZone.SeasonYearID)
            m_paddock = New Data.Paddock
            m_paddock.loadDetail(Data.EditModes.Edit, m_managementZone.PaddockID)
            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, m_paddock.FarmID)

        ElseIf TypeOf (m_explorer) Is Data.PaddockSection Then
            m_paddockSection = New Data.PaddockSection
            m_paddockSection.loadDetail(Data.EditModes.Edit, m_nodeID)
            m_managementZone = New Data.ManagementZone
            m_managementZone.loadDetail(Data.EditModes.Edit, m_paddockSection.ManagementZoneID)
            m_seasonYear = New Data.SeasonYear
            m_seasonYear.loadDetail(Data.EditModes.Edit, m_managementZone.SeasonYearID)
            m_paddock = New Data.Paddock
            m_paddock.loadDetail(Data.EditModes.Edit, m_managementZone.PaddockID)
            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, m_paddock.FarmID)

        Else    'other - find the first farm
            m_farm = New Data.Farm
            Dim dtFarms As DataTable = m_farm.getListRows(Nothing)
            If dtFarms IsNot Nothing AndAlso dtFarms.Rows.Count > 0 Then
                m_farm.loadDetail(Data.EditModes.Edit, dtFarms.Rows(0).Item(m_farm.getColumnID))
            End If
        End If

        'set recommendation name
        txtRecommendationName.Text = "New Recommendation"

        If m_seasonYear IsNot Nothing Then
            txtGrowingSeason.Text = m_seasonYear.SeasonYearName
        End If

        If m_paddock IsNot Nothing Then
            txtPaddock.Text = m_paddock.PaddockName
        End If

        Call setButtons()
        Call displayGrid()
        Call gridSetAllowEditing()
        Cursor.Current = Cursors.Default

        'if PS passed in explorer then load it into the grid
        If m_paddockSection IsNot Nothing Then
            'setup a grid recommendation
            Dim grid As New gridRecommendation
            ' A paddock-section node becomes the first grid row, paired with the zone loaded for
            ' it above, and displayGrid runs again so the row appears.
            m_gridRecommendations.Add(grid)

            With grid
                .ManagementZone = m_managementZone
                .PaddockSection = m_paddockSection
                Call displayGrid()
            End With
        End If
    End Sub

   
    Private Sub wizard_Main_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick
        Cursor.Current = Cursors.WaitCursor
        Call createBlankRecommendation()

        ' Validation failures return before m_recommendation is assigned and a failed save clears
        ' it, so in both cases DialogResult is left unchanged.
        If m_recommendation IsNot Nothing Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub wizard_Main_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Checks run in order (name, paddock, season, at least one row), and each failure shows a
    ''' message and writes nothing. After the recommendation is saved, a failed evaluation or
    ''' analyte save only shows a message; records already written are kept and the loops carry on.
    ''' </summary>
    Private Sub createBlankRecommendation()
        Dim recommendationName As String = txtRecommendationName.Text
        Dim l_recommendation As Recommendation.localRecommendation

        Dim gridRow As gridRecommendation
        Dim recommendationEvaluation As Data.RecommendationEvaluation
        Dim recommendationEvaluationAnalyte As Data.RecommendationEvaluationAnalyte


        If recommendationName.Trim.Length = 0 Then
            MsgBox("Recommendation name must be entered")
            Exit Sub
        End If

        If m_paddock Is Nothing Then
            MsgBox("A Paddock must be selected")
            Exit Sub
        End If

        If m_seasonYear Is Nothing Then
            MsgBox("A Growing Sesaon must be selected")
            Exit Sub
        End If

        If m_gridRecommendations.Count = 0 Then
            MsgBox("At least one Management Zone/Paddock Section must be selected")
            Exit Sub
        End If

        'Create a recommendation
        l_recommendation = New Recommendation.localRecommendation(Recommendation.RecommendationTypes.RALTEVIA)

        ' The record is created in Add mode with key 0, and its real ID is only available after
        ' updateDetail succeeds.
        m_recommendation = New Data.Recommendation
        With m_recommendation
            .loadDetail(Data.EditModes.Add, 0)
            .RecommendationName = recommendationName
            .AdviserID = g_currentUserAdviserID
            .EvaluationComments = ""
            .RecommendationComments = ""
            .RecommendationStatusID = 1   'draft
            .BaseRecommendationID = DBNull.Value
            .RecommendationVersion = 2 'RALTEVIA

            ' On failure the message shows lastError and m_recommendation is cleared, which stops
            ' the rest of this method and keeps the Finish handler from returning OK.
            If Not .updateDetail(Nothing) Then
                MsgBox("Error creating Recommendation " & vbCrLf & _
                       "Error: " & .lastError)
                m_recommendation = Nothing
            End If

        End With

        If m_recommendation Is Nothing Then
            Exit Sub
        End If
        ' Gives the local recommendation the new key at index 1 before its nutrient table is read
        ' in the loop below.
        l_recommendation.recommendationID(1) = m_recommendation.ID

        ' Loop through each of the rows in the grid - each row represets a management zone/paddock section = 1 evaulation

        For Each gridRow In m_gridRecommendations

            'create RE
            recommendationEvaluation = New Data.RecommendationEvaluation
            With recommendationEvaluation
                .loadDetail(Data.EditModes.Add, 0)
                .recommendationID = m_recommendation.ID
                ' Each evaluation is keyed by the row's paddock section and copies that section's
                ' crop fields; target yield starts at zero.
                .PaddockSectionID = gridRow.PaddockSection.ID
                .TargetYield = 0.0
                .cropID = gridRow.PaddockSection.CropID
                .cropOther = gridRow.PaddockSection.CropOther
                .cropVariety = gridRow.PaddockSection.CropVariety
                ' Sequence is 1-based in grid order, so the third displayed row (list index 2)
                ' gets Sequence 3.
                .Sequence = m_gridRecommendations.IndexOf(gridRow) + 1

                If Not .updateDetail(Nothing) Then
                    MsgBox("Error creating Recommendation Evaluation " & vbCrLf & _
                           "Error: " & .lastError)
                    recommendationEvaluation = Nothing
                End If

            End With
            ' A failed evaluation save skips only that row's analytes; the outer loop continues
            ' with the next grid row.
            If recommendationEvaluation IsNot Nothing Then

                ' create rea for each analyte
                For Each dtRow As DataRow In l_recommendation.dtNutrients.Rows
                    ' Writes one analyte record for each row of dtNutrients, keyed by its
                    ' AnalyteID column.
                    recommendationEvaluationAnalyte = New Data.RecommendationEvaluationAnalyte
                    With recommendationEvaluationAnalyte
                        .loadDetail(Data.EditModes.Add, 0)
                        .RecommendationEvaluationID = recommendationEvaluation.ID
                        .AnalyteID = dtRow.Item("AnalyteID")

                        ' Source and mode are fixed codes, the same for every analyte of a blank
                        ' recommendation.
                        .AnalyteSourceID = 2
                        .EvalModelIOModeID = 3

                        .AnalyteResult = DBNull.Value
                        .ActualAnalyteStatus = DBNull.Value
                        .ActualApplyAmount = DBNull.Value
                        .ActualComment = DBNull.Value

                        ' Adjusted values start as copies of the actual ones, which are all DBNull
                        ' at this point.
                        .AdjustedAnalyteStatus = .ActualAnalyteStatus
                        .AdjustedApplyAmount = .ActualApplyAmount
                        .AdjustedComment = .ActualComment

                        ' An analyte failure only shows a message, and the loop goes on to the
                        ' next nutrient.
                        If Not .updateDetail(Nothing) Then
                            MsgBox("Error creating Recommendation Evaluation Analyte " & vbCrLf & _
                                   "Error: " & .lastError)
                            recommendationEvaluationAnalyte = Nothing
                        End If

                    End With
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' selectList loads the picked season into seasonYear in place, so on OK that object already
    ''' holds the new record. Picking the current season comes back as Cancel and leaves
    ''' m_seasonYear as it was. Rows already in the grid are not changed by a new season.
    ''' </summary>
    Private Sub cmdGrowingSeasonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGrowingSeasonSelect.Click
        Dim seasonYear As New Data.SeasonYear
        Dim originalID As Object = Nothing
        Dim result As System.Windows.Forms.DialogResult

        If m_seasonYear IsNot Nothing Then
            originalID = m_seasonYear.ID
        End If

        result = selectList(seasonYear, originalID)

        If result = Windows.Forms.DialogResult.OK Then
            If m_seasonYear Is Nothing OrElse m_seasonYear.ID <> seasonYear.ID Then

                m_seasonYear = seasonYear
            End If

            txtGrowingSeason.Text = m_seasonYear.SeasonYearName
        End If

        Call setButtons()
    End Sub

    Private Sub cmdPaddockSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPaddockSelect.Click
        ' The paddock list is filtered by the current farm's ID, so m_farm must be set; the Load
        ' handler assigns it on every path.
        Dim paddock As New Data.Paddock(Data.Paddock.KeyCols.FarmID, m_farm.ID)
        Dim originalID As Object = Nothing
        Dim result As System.Windows.Forms.DialogResult

        If m_paddock IsNot Nothing Then
            originalID = m_paddock.ID
        End If

        result = selectList(paddock, originalID)

        If result = Windows.Forms.DialogResult.OK Then
            If m_paddock Is Nothing OrElse m_paddock.ID <> paddock.ID Then

                m_paddock = paddock
            End If

            txtPaddock.Text = m_paddock.PaddockName
        End If
        Call setButtons()
    End Sub

    ''' <summary>
    ''' Returns the list dialog's result with two changes: OK becomes Cancel when the picked ID
    ''' equals originalID, and Abort when loading the picked ID into explorer fails. On OK, explorer
    ''' has been loaded in place with the picked record, which is how callers receive the selection.
    ''' </summary>
    Private Function selectList(ByVal explorer As Data.Explorer, ByVal originalID As Object) As System.Windows.Forms.DialogResult
        Dim result As System.Windows.Forms.DialogResult = Windows.Forms.DialogResult.Cancel

        With New frmListSelection(explorer, originalID, Nothing, False)
            result = .ShowDialog()

            If result = Windows.Forms.DialogResult.OK Then
                ' Concatenating with an empty string compares the IDs as text and turns a Nothing
                ' originalID into an empty string; original 5 and picked 5 both give "5", so the
                ' result becomes Cancel.
                If (.ID & "") = (originalID & "") Then
                    result = Windows.Forms.DialogResult.Cancel
                Else
                    If explorer.loadDetail(Data.EditModes.Edit, .ID) = False Then
                        MsgBox("Error loading return ID (" & .ID & ") for " & explorer.NodeName & " - " & explorer.lastError)
                        result = Windows.Forms.DialogResult.Abort
                    End If
                End If
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            .Dispose()
        End With
        Return result
    End Function

    ''' <summary>
    ''' Rebuilds every data row from m_gridRecommendations, with the row count set to items plus the
    ''' header so removed items drop off the bottom; for example, two items give three rows with the
    ''' items at rows 1 and 2. The crop cell shows the Ref_Crop text for the section's CropID.
    ''' </summary>
    Private Sub displayGrid()
        grdRecommendation.Rows.Count = m_gridRecommendations.Count + 1


        Dim iRow As Integer = 1
        For Each grid As gridRecommendation In m_gridRecommendations
            With grid
                grdRecommendation.Item(iRow, "ManagementZone") = .ManagementZone.ManagementZoneName
                grdRecommendation.Item(iRow, "PaddockSection") = .PaddockSection.PaddockSectionName
                grdRecommendation.Item(iRow, "Crop") = m_dataUtil.getRefText("Ref_Crop", .PaddockSection.CropID)
                grdRecommendation.Item(iRow, "Area") = .PaddockSection.Area
            End With
            iRow += 1
        Next

    End Sub

    Private Sub grdRecommendation_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRecommendation.RowColChange
        gridSetAllowEditing()
    End Sub
    ''' <summary>
    ''' Makes only the ManagementZone and PaddockSection columns editable, judged for the current
    ''' column each time the cell changes; both sides are lowercased, so the match ignores case. A
    ''' row below 1 means the header or no current row, which has no list item.
    ''' </summary>
    Private Sub gridSetAllowEditing()
        If grdRecommendation.Row < 1 Then
            Exit Sub
        End If

        Dim rec As gridRecommendation = DirectCast(m_gridRecommendations.Item(grdRecommendation.Row - 1), gridRecommendation)
        Dim column As C1.Win.C1FlexGrid.Column = grdRecommendation.Cols(grdRecommendation.Col)

        Select Case column.Name.ToLower()
            Case "ManagementZone".ToLower()
                column.AllowEditing = True
            Case "PaddockSection".ToLower()
                column.AllowEditing = True
            Case Else
                column.AllowEditing = False
        End Select
    End Sub

    Private Sub grdRecommendation_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdRecommendation.ValidateEdit
        Dim column As C1.Win.C1FlexGrid.Column = grdRecommendation.Cols(e.Col)

        Select Case column.Name.ToLower()
            Case "xxx".ToLower()

        End Select

    End Sub

    Private Sub grdRecommendation_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRecommendation.AfterEdit
        Dim grid As gridRecommendation = DirectCast(m_gridRecommendations.Item(e.Row - 1), gridRecommendation)
        Dim column As C1.Win.C1FlexGrid.Column = grdRecommendation.Cols(e.Col)

        Select Case column.Name.ToLower()
            Case "ManagementZone".ToLower()

            Case "PaddockSection".ToLower()

        End Select

    End Sub

    ''' <summary>
    ''' Grid row e.Row maps to list index e.Row - 1. Changing the zone also requires picking a
    ''' section from the new zone; if that second pick is not OK, the row keeps its old zone and
    ''' section, so the pair always belongs together.
    ''' </summary>
    Private Sub grdRecommendation_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRecommendation.CellButtonClick
        Dim grid As gridRecommendation = DirectCast(m_gridRecommendations.Item(e.Row - 1), gridRecommendation)
        Dim column As C1.Win.C1FlexGrid.Column = grdRecommendation.Cols(e.Col)
        Dim result As System.Windows.Forms.DialogResult

        Select Case column.Name.ToLower()
            Case "ManagementZone".ToLower()
                With grid
                    ' The zone list is restricted to the chosen season year and paddock.
                    Dim mz As New Data.ManagementZone(Data.ManagementZone.KeyCols.SeasonYearID_PaddockID, m_seasonYear.ID, m_paddock.ID)

                    result = selectList(mz, .ManagementZone.ID)
                    If result = Windows.Forms.DialogResult.OK Then
                        If .ManagementZone.ID <> mz.ID Then
                            Dim ps As New Data.PaddockSection(Data.PaddockSection.KeyCols.ManagementZoneID, mz.ID)

                            result = selectList(ps, Nothing)
                            If result = Windows.Forms.DialogResult.OK Then
                                .ManagementZone = mz
                                .PaddockSection = ps
                                Call displayGrid()
                            End If
                        End If
                    End If

                End With

            Case "PaddockSection".ToLower()
                With grid
                    ' Sections are listed only from the row's current zone.
                    Dim ps As New Data.PaddockSection(Data.PaddockSection.KeyCols.ManagementZoneID, .ManagementZone.ID)

                    result = selectList(ps, .PaddockSection.ID)
                    If result = Windows.Forms.DialogResult.OK Then
                        If .PaddockSection.ID <> ps.ID Then
                            .PaddockSection = ps
                            Call displayGrid()
                        End If
                    End If
                End With


        End Select
    End Sub

    ''' <summary>
    ''' The button is enabled only when both season and paddock are set, and this handler needs both
    ''' for the zone filter. A row is added only when a zone and then a section under it are both
    ''' picked with OK.
    ''' </summary>
    Private Sub cmdRecommendationAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecommendationAdd.Click
        Dim result As System.Windows.Forms.DialogResult
        Dim mz As New Data.ManagementZone(Data.ManagementZone.KeyCols.SeasonYearID_PaddockID, m_seasonYear.ID, m_paddock.ID)

        result = selectList(mz, Nothing)
        If result = Windows.Forms.DialogResult.OK Then
            Dim ps As New Data.PaddockSection(Data.PaddockSection.KeyCols.ManagementZoneID, mz.ID)

            result = selectList(ps, Nothing)
            If result = Windows.Forms.DialogResult.OK Then
                'setup a grid recommendation
                Dim grid As New gridRecommendation
                m_gridRecommendations.Add(grid)

                With grid
                    .ManagementZone = mz
                    .PaddockSection = ps
                    Call displayGrid()
                End With
            End If
        End If
        Call setButtons()
    End Sub

    ''' <summary>
    ''' Grid row r holds list item r - 1; with no current data row nothing is removed, but the
    ''' buttons and grid are refreshed either way.
    ''' </summary>
    Private Sub cmdRecommendationDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecommendationDelete.Click
        If grdRecommendation.Row > 0 Then
            m_gridRecommendations.RemoveAt(grdRecommendation.Row - 1)
        End If

        Call setButtons()
        Call displayGrid()
    End Sub

    ''' <summary>
    ''' Grid row r is list index r - 1, so swapRow(r - 1) swaps it with the item above and the
    ''' current row follows the item; for example, row 3 swaps indices 2 and 1 and the selection
    ''' moves to row 2.
    ''' </summary>
    Private Sub cmdMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveUp.Click
        If grdRecommendation.Row > 1 Then
            swapRow(grdRecommendation.Row - 1)
            displayGrid()
            grdRecommendation.Row -= 1
        End If

    End Sub

    ''' <summary>
    ''' A row above the last swaps index r - 1 with index r; with three items, row 2 swaps indices 1
    ''' and 2 and the selection moves to row 3.
    ''' </summary>
    Private Sub cmdMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveDown.Click
        If grdRecommendation.Row < m_gridRecommendations.Count Then
            swapRow(grdRecommendation.Row)
            displayGrid()
            grdRecommendation.Row += 1
        End If
    End Sub
    ''' <summary>
    ''' Swaps the item at list index row with the one before it, so row must be between 1 and Count
    ''' - 1.
    ''' </summary>
    Private Sub swapRow(ByVal row As Integer)
        Dim recommendation As New gridRecommendation

        recommendation = DirectCast(m_gridRecommendations(row), gridRecommendation)
        m_gridRecommendations(row) = m_gridRecommendations(row - 1)
        m_gridRecommendations(row - 1) = recommendation
    End Sub
    ''' <summary>
    ''' Add needs both season and paddock, delete needs any row, and moving needs at least two rows;
    ''' these follow only the list contents, not which row is current.
    ''' </summary>
    Private Sub setButtons()
        cmdRecommendationAdd.Enabled = m_seasonYear IsNot Nothing And m_paddock IsNot Nothing
        cmdRecommendationDelete.Enabled = m_gridRecommendations.Count > 0
        cmdMoveUp.Enabled = m_gridRecommendations.Count > 1
        cmdMoveDown.Enabled = cmdMoveUp.Enabled
    End Sub


End Class
