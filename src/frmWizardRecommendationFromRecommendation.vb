''' <summary>
''' Copies an existing recommendation into a new one through a wizard. Load reads the source into an
''' in-memory model and builds one row state per source evaluation, each pointing at the source's
''' paddock, management zone and paddock section. In the grid the user can keep those rows, pick
''' other zones or sections in the chosen season, or tick New and type names. A row whose zone or
''' section is Nothing gets one created on Finish, and changing the season clears every row and
''' re-defaults it by name lookup. Finish validates, creates the needed zones and sections, then
''' saves the parent recommendation, optional RALTEVIA details, evaluations with analytes, and
''' blends with rates remapped to the new evaluations.
''' </summary>
Public Class frmWizardRecommendationFromRecommendation

#Region "Declarations"

#Region "Private Classes"
    ''' <summary>
    ''' State for one grid row. The row array and the grid correspond by position: array index i is
    ''' grid row i + 1, because grid row 0 is the fixed header.
    ''' </summary>
    Private Class gridRecommendation
        ''' <summary>
        ''' The source evaluation this row copies. Its PaddockSection and Extra data supply the
        ''' values written to the new rows on Finish.
        ''' </summary>
        Public localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = Nothing
        ''' <summary>
        ''' The source evaluation's paddock, set in Load and never replaced. It filters the zone
        ''' choices and names the default "All of" zone.
        ''' </summary>
        Public Paddock As Data.Paddock = Nothing
        ''' <summary>
        ''' Target zone for the copy. Nothing means a new zone is created on Finish from the name
        ''' typed in the row's ManagementZone cell.
        ''' </summary>
        Public ManagementZone As Data.ManagementZone = Nothing
        ''' <summary>
        ''' Target section for the copy. Nothing means a new section is created on Finish from the
        ''' name typed in the row's PaddockSection cell.
        ''' </summary>
        Public PaddockSection As Data.PaddockSection = Nothing
    End Class
#End Region

#Region "Variables"

    ''' <summary>
    ''' Holds the source recommendation until Finish passes validation. It is then replaced by the
    ''' new recommendation, or set to Nothing if saving the new parent fails.
    ''' </summary>
    Dim m_recommendation As Data.Recommendation = Nothing
    ''' <summary>
    ''' In-memory model of the source: its evaluations, blends and actual blends. During Finish its
    ''' blend rates' evaluation IDs and its blend IDs are overwritten with the new rows' IDs.
    ''' </summary>
    Dim m_localRecommendation As New Recommendation.localRecommendation( _
            Recommendation.RecommendationTypes.RALTEVIA)
    ''' <summary>
    ''' Season the new zones and sections belong to. It stays Nothing when the source's list row has
    ''' no season, until the user picks one.
    ''' </summary>
    Dim m_seasonYear As Data.SeasonYear = Nothing
    ''' <summary>
    ''' One entry per source evaluation, in the order of the model's evaluation collection. Sized in
    ''' Load and never resized.
    ''' </summary>
    Dim m_gridRecommendations() As gridRecommendation
    ''' <summary>
    ''' Shared helper for the zone and section lookups and for crop text in displayGrid.
    ''' </summary>
    Dim m_dataUtil As New Data.DataUtil
#End Region

#Region "Readonly Properties"
    ''' <summary>
    ''' Reports m_recommendation.ID. It is the copy's ID only after Finish saved a new parent;
    ''' before that it is still the source's ID.
    ''' </summary>
    ReadOnly Property newRecommendationID() As Long
        Get
            Return m_recommendation.ID
        End Get
    End Property

#End Region
#End Region

#Region "Methods"

#Region "New"
    ''' <summary>
    ''' Only stores the source; reading its details and building the rows waits until Load.
    ''' </summary>
    Public Sub New(ByVal recommendation As Data.Recommendation)
        MyBase.New()

        InitializeComponent()
        Me.Icon = g_iconRecommendation
        m_recommendation = recommendation

    End Sub
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Fills the name and season boxes and loads the source model. It then builds the row states so
    ''' that every row starts pointing at the source's existing zone and section, which means a
    ''' Finish with no changes reuses them rather than creating new ones.
    ''' </summary>
    Private Sub frmWizardRecommendationFromRecommendation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        m_seasonYear = getSeasonYear()
        ' Suggests a name from the source, e.g. "Spring plan" becomes "Spring plan (Copy)".
        Me.txtRecommendationName.Text = m_recommendation.RecommendationName & " (Copy)"
        If m_seasonYear IsNot Nothing Then Me.txtGrowingSeason.Text = m_seasonYear.SeasonYearName
        ' If the source cannot be loaded there is nothing to copy, so the form closes before any
        ' row state is built.
        If m_localRecommendation.loadRecommendation(m_recommendation) = False Then
            MsgBox("Failure to load existing recommendation - " & m_localRecommendation.LastError)
            Me.Close()
            Exit Sub
        End If
        ' ReDim to Count - 1 gives an empty array when the source has no evaluations, so the loop
        ' below does not run and the grid shows only its header row.
        ReDim m_gridRecommendations(m_localRecommendation.localRecommendationEvaluationCollection.Count() - 1)
        For intLoop As Integer = 0 To m_gridRecommendations.Length() - 1
            Dim gridRecommendation As New gridRecommendation
            m_gridRecommendations(intLoop) = gridRecommendation
            Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = _
                    m_localRecommendation.localRecommendationEvaluationCollection(intLoop)
            With gridRecommendation
                .localRecommendationEvaluation = localRecommendationEvaluation
                ' The row starts with the source's own section, whose ManagementZoneID leads to
                ' its zone and that zone's PaddockID leads to the paddock.
                .PaddockSection = localRecommendationEvaluation.PaddockSection
                .ManagementZone = New Data.ManagementZone
                .ManagementZone.loadDetail(Data.EditModes.Edit, .PaddockSection.ManagementZoneID)
                .Paddock = New Data.Paddock
                .Paddock.loadDetail(Data.EditModes.Edit, .ManagementZone.PaddockID)
            End With
        Next intLoop
        ' One grid row per row state plus the fixed header row, e.g. 3 evaluations give 4 grid
        ' rows.
        Me.grdRecommendation.Rows.Count = m_gridRecommendations.Length() + 1
        displayGrid()
        ' Sets the editability of the column holding the initial current cell, since RowColChange
        ' may not fire before the first click.
        gridSetAllowEditing()
        Cursor.Current = Cursors.Arrow
    End Sub
#End Region

    ''' <summary>
    ''' Leaves DialogResult unset when saving the parent recommendation set m_recommendation to
    ''' Nothing, or when a check stopped the copy and m_recommendation still holds the source.
    ''' </summary>
    Private Sub wizard_Main_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                Handles wizard_Main.FinishButtonClick

        Me.Cursor = Cursors.WaitCursor
        createRecommendationFromRecommendation()
        ' IsNot compares references. The new parent is a fresh object, so OK is set only when a
        ' new recommendation was saved.
        If Not m_recommendation Is Nothing AndAlso m_recommendation IsNot m_localRecommendation.Recommendation Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub wizard_Main_CancelButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                Handles wizard_Main.CancelButtonClick
        ' Closes the wizard without saving anything, because all database writes happen in Finish.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Reads the source recommendation's row from vw_Recommendation_list and loads the season from
    ''' its SeasonYear ID column. Returns Nothing when there is no row, the row has no season (the
    ''' source has no evaluations) or the load fails.
    ''' </summary>
    Private Function getSeasonYear() As Data.SeasonYear
        Dim table As DataTable
        Dim seasonYear As Data.SeasonYear
        Dim dataUtil As New Data.DataUtil

        ' Selects the list view's row whose recommendation ID column equals the source's ID.
        table = dataUtil.getData("vw_Recommendation_list", m_recommendation.getColumnID(), m_recommendation.ID)

        If IsNothing(table) OrElse table.Rows.Count() = 0 OrElse IsDBNull(table.Rows(0).Item("SeasonYearID")) Then
            Return Nothing
        End If

        seasonYear = New Data.SeasonYear

        ' The season's own ID column name is used to read that value from the list row.
        If seasonYear.loadDetail(Data.EditModes.Edit, table.Rows(0).Item(seasonYear.getColumnID())) = False Then
            Return Nothing
        End If
        Return seasonYear
    End Function

    ''' <summary>
    ''' Writes the copy in dependency order. New zones come first, then new sections under them,
    ''' then the parent, and finally child rows keyed by the parent and the new evaluation IDs. Each
    ''' stage needs IDs produced by the stage before. A failure before the parent is saved exits
    ''' early; later failures are reported and the copy continues with the next item.
    ''' </summary>
    Private Sub createRecommendationFromRecommendation()

        Dim recommendationName As String = Me.txtRecommendationName.Text

        ' A blank or whitespace name stops the copy before anything is saved.
        If recommendationName.Trim.Length() = 0 Then
            MsgBox("Recommendation name must be entered")
            Exit Sub
        End If

        'First validate all the Grid Rows for required details - we don't want
        'to commit the whole transaction on the second row if the third row has
        'an error!
        For Each gridRecommendation As gridRecommendation In m_gridRecommendations
            ' IndexOf finds the row's position by reference, and adding 1 skips the header, e.g.
            ' array index 0 is grid row 1.
            Dim rowIndex As Integer = Array.IndexOf(m_gridRecommendations, gridRecommendation) + 1

            ' Only rows marked New need a typed name; rows with a chosen zone ignore the cell.
            If gridRecommendation.ManagementZone Is Nothing Then
                ' Appending "" turns an empty cell into an empty string, so the Trim and length
                ' check also work on cells never typed into.
                If Trim(CStr(Me.grdRecommendation.Item(rowIndex, "ManagementZone") & "")).Length() = 0 Then
                    MsgBox("ManagementZone must be entered")
                    Exit Sub

                End If
            End If

            If gridRecommendation.PaddockSection Is Nothing Then
                If Trim(CStr(Me.grdRecommendation.Item(rowIndex, "PaddockSection") & "")).Length() = 0 Then
                    MsgBox("PaddockSection must be entered")
                    Exit Sub

                End If
            End If
        Next gridRecommendation

        ' Caches the source zone last loaded, so consecutive rows from the same source zone read
        ' it once.
        Dim lastManagementZone As Data.ManagementZone = Nothing

        For Each gridRecommendation As gridRecommendation In m_gridRecommendations

            Dim rowIndex As Integer = Array.IndexOf(m_gridRecommendations, gridRecommendation) + 1

            If gridRecommendation.ManagementZone Is Nothing Then
                ' Reloads only when this row's source zone differs from the cached one. For
                ' example, rows whose source sections sit in zones 5, 5 and 8 cause two loads.
                If lastManagementZone Is Nothing OrElse _
                            lastManagementZone.ID <> gridRecommendation.localRecommendationEvaluation.PaddockSection.ManagementZoneID Then

                    lastManagementZone = New Data.ManagementZone
                    lastManagementZone.loadDetail(Data.EditModes.Edit, gridRecommendation.localRecommendationEvaluation.PaddockSection.ManagementZoneID)
                End If
                ' The new zone is keyed to the chosen season and the row's unchanged paddock.
                Dim managementZone As New Data.ManagementZone(Data.ManagementZone.KeyCols.SeasonYearID_PaddockID, _
                            m_seasonYear.ID, gridRecommendation.Paddock.ID)
                Dim ManagementZoneName As String = CStr(Me.grdRecommendation.Item(rowIndex, "ManagementZone"))
                managementZone.loadDetail(Data.EditModes.Add, 0)
                managementZone.ManagementZoneName = ManagementZoneName
                ' The new zone takes its area from the source zone it replaces.
                managementZone.Area = lastManagementZone.Area()

                ' Zones already created by earlier rows stay saved. Those rows keep them in
                ' ManagementZone, so running Finish again does not create them twice.
                If managementZone.updateDetail() = False Then
                    MsgBox("Error creating ManagementZone '" & ManagementZoneName & "' - " & managementZone.LastError)
                    Exit Sub
                Else
                    gridRecommendation.ManagementZone = managementZone

                    ' Later rows with the same paddock, no zone yet and the same typed name share
                    ' this zone. For example, if array rows 0 and 2 both type "North" for one
                    ' paddock, row 2 is given the zone created for row 0 and is then skipped by
                    ' the outer loop. The loop starts at rowIndex, which is the next array index;
                    ' grid row intLoop + 1 matches it.
                    For intLoop As Integer = rowIndex To m_gridRecommendations.Length - 1
                        If (m_gridRecommendations(intLoop).Paddock.ID = gridRecommendation.Paddock.ID And _
                                    m_gridRecommendations(intLoop).ManagementZone Is Nothing) And _
                                    ManagementZoneName = CStr(Me.grdRecommendation.Item(intLoop + 1, "ManagementZone")) Then
                            m_gridRecommendations(intLoop).ManagementZone = managementZone
                        End If
                    Next intLoop
                End If
            End If
        Next gridRecommendation

        ' After the zone loop every row has a zone, so each new section below has a parent zone
        ' ID.
        For Each gridRecommendation As gridRecommendation In m_gridRecommendations

            Dim rowIndex As Integer = Array.IndexOf(m_gridRecommendations, gridRecommendation) + 1

            If gridRecommendation.PaddockSection Is Nothing Then
                Dim PaddockSectionName As String = CStr(Me.grdRecommendation.Item(rowIndex, "PaddockSection"))
                ' The new section is keyed to the row's zone, which may itself have just been
                ' created.
                Dim paddockSection As New Data.PaddockSection(Data.PaddockSection.KeyCols.ManagementZoneID, _
                            gridRecommendation.ManagementZone.ID)
                With gridRecommendation.localRecommendationEvaluation.PaddockSection
                    paddockSection.loadDetail(Data.EditModes.Add, 0)
                    paddockSection.PaddockSectionName = PaddockSectionName
                    ' Crop, location and area details come from the source section this row
                    ' copies, so only the name comes from the grid.
                    paddockSection.CropID = .CropID
                    paddockSection.CropOther = .CropOther
                    paddockSection.CropVariety = .CropVariety
                    paddockSection.LatitudeGPS = .LatitudeGPS
                    paddockSection.LongitudeGPS = .LongitudeGPS
                    paddockSection.Altitude = .Altitude
                    paddockSection.GridReference = .GridReference
                    paddockSection.Area = .Area
                    paddockSection.AreaPercent = .AreaPercent

                    If paddockSection.updateDetail() = False Then
                        MsgBox("Error creating PaddockSection '" & PaddockSectionName & "' - " & paddockSection.LastError)
                        Exit Sub
                    End If
                End With
                gridRecommendation.PaddockSection = paddockSection
                ' Later rows in the same zone with no section yet and the same typed name share
                ' this section, as with zones above.
                For intLoop As Integer = rowIndex To m_gridRecommendations.Length - 1
                    If (m_gridRecommendations(intLoop).ManagementZone.ID = gridRecommendation.ManagementZone.ID And _
                                m_gridRecommendations(intLoop).PaddockSection Is Nothing) And _
                                PaddockSectionName = CStr(Me.grdRecommendation.Item(intLoop + 1, "PaddockSection")) Then
                        m_gridRecommendations(intLoop).PaddockSection = paddockSection
                    End If
                Next intLoop
            End If
        Next gridRecommendation

        'Create the parent recommendation first
        m_recommendation = New Data.Recommendation
        ' The new parent takes the typed name and the current adviser, copies both comment fields,
        ' and records the source's ID as its base. Status and version are fixed values.
        With m_recommendation
            .loadDetail(Data.EditModes.Add, 0)
            .RecommendationName = recommendationName
            .AdviserID = g_currentUserAdviserID
            .EvaluationComments = m_localRecommendation.Recommendation.EvaluationComments
            .RecommendationComments = m_localRecommendation.Recommendation.RecommendationComments
            .RecommendationStatusID = 1
            .BaseRecommendationID = m_localRecommendation.Recommendation.ID
            .RecommendationVersion = 2

            If .updateDetail = False Then
                MsgBox("Error creating Recommendation " & vbCrLf & "Error: " & .LastError)
                ' Setting Nothing skips every child write below and makes Finish leave
                ' DialogResult unset.
                m_recommendation = Nothing
            End If
        End With

        If Not m_recommendation Is Nothing Then
            ' The RALTEVIA details are copied only when the source has them. A failure there is
            ' reported and the rest of the copy continues.
            If m_localRecommendation.Recommendation.RecommendationRALTEVIA IsNot Nothing Then
                'Create the Recommendation RALTEVIA
                Dim recommendationRALTEVIA As New Data.RecommendationRALTEVIA
                With recommendationRALTEVIA
                    ' Unlike the other rows, this one is opened in Add mode with the new parent's
                    ' ID as its key.
                    .loadDetail(Data.EditModes.Add, m_recommendation.ID)
                    .VRTCompound = m_localRecommendation.Recommendation.RecommendationRALTEVIA.VRTCompound
                    .patchOutTDFertilizers = m_localRecommendation.Recommendation.RecommendationRALTEVIA.patchOutTDFertilizers
                    .patchOutTDAmendments = m_localRecommendation.Recommendation.RecommendationRALTEVIA.patchOutTDAmendments
                    .VRTTDFertilizers = m_localRecommendation.Recommendation.RecommendationRALTEVIA.VRTTDFertilizers
                    .VRTTDAmendments = m_localRecommendation.Recommendation.RecommendationRALTEVIA.VRTTDAmendments
                    .pastFertilizerUse = m_localRecommendation.Recommendation.RecommendationRALTEVIA.pastFertilizerUse
                    .originalVegetation = m_localRecommendation.Recommendation.RecommendationRALTEVIA.originalVegetation
                    .irrigationUsed = m_localRecommendation.Recommendation.RecommendationRALTEVIA.irrigationUsed
                    .foliarSpray3Month = m_localRecommendation.Recommendation.RecommendationRALTEVIA.foliarSpray3Month
                    .fertilizerAmendment3Month = m_localRecommendation.Recommendation.RecommendationRALTEVIA.fertilizerAmendment3Month
                    .growthProblemsObserved = m_localRecommendation.Recommendation.RecommendationRALTEVIA.growthProblemsObserved
                    .AddFert = m_localRecommendation.Recommendation.RecommendationRALTEVIA.AddFert
                    .AddFertVRT = m_localRecommendation.Recommendation.RecommendationRALTEVIA.AddFertVRT
                    .Foliar = m_localRecommendation.Recommendation.RecommendationRALTEVIA.Foliar
                    .FoliarPatchOut = m_localRecommendation.Recommendation.RecommendationRALTEVIA.FoliarPatchOut
                    .FertAmendThisSeason = m_localRecommendation.Recommendation.RecommendationRALTEVIA.FertAmendThisSeason
                    .FertHerbInLastMonth = m_localRecommendation.Recommendation.RecommendationRALTEVIA.FertHerbInLastMonth

                    If .updateDetail() = False Then
                        MsgBox("Error creating Recommendation RALTEVIA " & vbCrLf & "Error: " & .LastError)
                        recommendationRALTEVIA = Nothing
                    End If
                End With
            End If

            m_localRecommendation.recommendationID(1) = m_recommendation.ID

            'Save the Analytes - but only if the Recommendation Evaluation is created.
            For Each gridRecommendation As gridRecommendation In m_gridRecommendations
                ' Each grid row becomes one new evaluation under the new parent. It points at the
                ' row's chosen or newly created section and copies the target yield, crop,
                ' evaluation and lab test from the source.
                Dim recommendationEvaluation As New Data.RecommendationEvaluation
                With recommendationEvaluation
                    .loadDetail(Data.EditModes.Add, 0)
                    .recommendationID = m_recommendation.ID
                    .PaddockSectionID = gridRecommendation.PaddockSection.ID
                    .TargetYield = gridRecommendation.localRecommendationEvaluation.Extra.targetYield
                    .cropID = gridRecommendation.localRecommendationEvaluation.Extra.cropID
                    .cropOther = gridRecommendation.localRecommendationEvaluation.Extra.cropOther
                    .cropVariety = gridRecommendation.localRecommendationEvaluation.Extra.cropVariety
                    ' Sequence follows grid order, e.g. the third row gets 3.
                    .Sequence = Array.IndexOf(m_gridRecommendations, gridRecommendation) + 1
                    .EvaluationID = gridRecommendation.localRecommendationEvaluation.EvaluationID
                    .LabTestID = gridRecommendation.localRecommendationEvaluation.LabTestID

                    If .updateDetail = False Then
                        MsgBox("Error creating Recommendation Evaluation " & vbCrLf & "Error: " & .LastError)
                        ' A failed evaluation keeps its source ID in the blend rates and gets no
                        ' analytes, because both steps below need the new ID.
                        recommendationEvaluation = Nothing
                    End If
                End With

                If recommendationEvaluation IsNot Nothing Then
                    ' The products' and actual applications' rates follow their evaluation to its new row.
                    For Each localRecommendationBlend As Recommendation.localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection
                        For Each localRecommendationBlendRate As Recommendation.localRecommendationBlendRate In localRecommendationBlend.localRecommendationBlendRateCollection
                            If localRecommendationBlendRate.RecommendationEvaluationID = gridRecommendation.localRecommendationEvaluation.RecommendationEvaluationID Then localRecommendationBlendRate.RecommendationEvaluationID = recommendationEvaluation.ID
                        Next
                    Next
                    For Each localRecommendationBlendActual As Recommendation.localRecommendationBlendActual In m_localRecommendation.localRecommendationBlendActualCollection
                        For Each localRecommendationBlendActualRate As Recommendation.localRecommendationBlendActualRate In localRecommendationBlendActual.localRecommendationBlendActualRateCollection
                            If localRecommendationBlendActualRate.RecommendationEvaluationID = gridRecommendation.localRecommendationEvaluation.RecommendationEvaluationID Then localRecommendationBlendActualRate.RecommendationEvaluationID = recommendationEvaluation.ID
                        Next
                    Next
                    ' One object is reused for every analyte, and loadDetail in Add mode is called
                    ' on each pass before it is filled.
                    Dim recommendationEvaluationAnalyte As New Data.RecommendationEvaluationAnalyte
                    For Each localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte In _
                                    gridRecommendation.localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection

                        With recommendationEvaluationAnalyte
                            .loadDetail(Data.EditModes.Add, 0)
                            .RecommendationEvaluationID = recommendationEvaluation.ID
                            .AnalyteID = localRecommendationEvaluationAnalyte.analyteID
                            .AnalyteSourceID = 2
                            .EvalModelIOModeID = 3
                            .AnalyteResult = localRecommendationEvaluationAnalyte.analyteResult
                            .ActualAnalyteStatus = localRecommendationEvaluationAnalyte.actualAnalyteStatus
                            ' The copy's actual amount is the source's adjusted amount, e.g. a
                            ' source actual of 30 adjusted to 40 gives 40 here.
                            .ActualApplyAmount = localRecommendationEvaluationAnalyte.adjustedApplyAmount
                            .ActualComment = localRecommendationEvaluationAnalyte.actualComment

                            ' The adjusted fields start equal to the actual ones, so the copy
                            ' begins with no adjustments of its own.
                            .AdjustedAnalyteStatus = .ActualAnalyteStatus
                            .AdjustedApplyAmount = .ActualApplyAmount
                            .AdjustedComment = .ActualComment

                            If .updateDetail = False Then
                                MsgBox("Error creating Recommendation Evaluation Analyte " & vbCrLf & "Error: " & .LastError)
                                recommendationEvaluationAnalyte = Nothing
                            End If
                        End With
                    Next
                End If
            Next gridRecommendation

            'Now create the blends and recommendation blend rates - if required
            For Each localRecommendationBlend As Recommendation.localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection

                ' Each source blend becomes a new blend under the new parent, keeping its comments
                ' and application type.
                Dim recommendationBlend As New Data.RecommendationBlend
                With recommendationBlend
                    .loadDetail(Data.EditModes.Add, 0)
                    .recommendationID = m_recommendation.ID
                    .ApplicationCommentID = localRecommendationBlend.ApplicationCommentID
                    .TimingCommentID = localRecommendationBlend.TimingCommentID
                    .FPDApplicationTypeID = localRecommendationBlend.FPDApplicationTypeID
                    ' Both blend IDs are cleared first and only the one named by BlendSelection is
                    ' filled. Any other selection leaves both null.
                    .FPDBlendID = DBNull.Value
                    .OtherBlendID = DBNull.Value
                    Select Case localRecommendationBlend.BlendSelection
                        Case Recommendation.BlendSelections.FPDBlend
                            .FPDBlendID = localRecommendationBlend.FPDBlendID
                        Case Recommendation.BlendSelections.OtherBlend
                            .OtherBlendID = localRecommendationBlend.OtherBlendID
                    End Select
                    ' Sequence is the 1-based position in the model's blend collection.
                    .Sequence = m_localRecommendation.localRecommendationBlendCollection.IndexOf(localRecommendationBlend) + 1
                    If .updateDetail = False Then
                        MsgBox("Error creating Recommendation Blend " & vbCrLf & "Error: " & .LastError)
                        recommendationBlend = Nothing
                    Else
                        ' The model's blend now carries the new ID.
                        localRecommendationBlend.RecommendationBlendID = .ID
                    End If
                End With

                If recommendationBlend IsNot Nothing Then
                    For Each localRecommendationBlendRate As Recommendation.localRecommendationBlendRate In _
                                localRecommendationBlend.localRecommendationBlendRateCollection

                        Dim recommendationBlendRate As New Data.RecommendationBlendRate
                        With recommendationBlendRate
                            .loadDetail(Data.EditModes.Add, 0)
                            .RecommendationBlendID = recommendationBlend.ID
                            ' These evaluation IDs were rewritten to the new evaluations in the
                            ' loop above.
                            .RecommendationEvaluationID = CInt(localRecommendationBlendRate.RecommendationEvaluationID)
                            .Rate = localRecommendationBlendRate.Rate

                            If .updateDetail = False Then
                                MsgBox("Error updating Recommendation Blend Rate " & vbCrLf & "Error: " & .LastError)
                                recommendationBlendRate = Nothing
                            End If
                        End With
                    Next
                End If
            Next localRecommendationBlend

            For Each localRecommendationBlendActual As Recommendation.localRecommendationBlendActual In m_localRecommendation.localRecommendationBlendActualCollection

                ' Actual blends and their rates are copied the same way as the blends above, with
                ' the same ID rules.
                Dim recommendationBlendActual As New Data.RecommendationBlendActual
                With recommendationBlendActual
                    .loadDetail(Data.EditModes.Add, 0)
                    .RecommendationID = m_recommendation.ID
                    .ApplicationCommentID = localRecommendationBlendActual.ApplicationCommentID
                    .TimingCommentID = localRecommendationBlendActual.TimingCommentID
                    .FPDApplicationTypeID = localRecommendationBlendActual.FPDApplicationTypeID
                    .FPDBlendID = DBNull.Value
                    .OtherBlendID = DBNull.Value
                    Select Case localRecommendationBlendActual.BlendSelection
                        Case Recommendation.BlendSelections.FPDBlend
                            .FPDBlendID = localRecommendationBlendActual.FPDBlendID
                        Case Recommendation.BlendSelections.OtherBlend
                            .OtherBlendID = localRecommendationBlendActual.OtherBlendID
                    End Select
                    .Sequence = m_localRecommendation.localRecommendationBlendActualCollection.IndexOf(localRecommendationBlendActual) + 1
                    If .updateDetail = False Then
                        MsgBox("Error creating Recommendation Blend " & vbCrLf & "Error: " & .LastError)
                        recommendationBlendActual = Nothing
                    Else
                        localRecommendationBlendActual.RecommendationBlendActualID = .ID
                    End If
                End With

                If recommendationBlendActual IsNot Nothing Then
                    For Each localRecommendationBlendActualRate As Recommendation.localRecommendationBlendActualRate In _
                                localRecommendationBlendActual.localRecommendationBlendActualRateCollection

                        Dim recommendationBlendActualRate As New Data.RecommendationBlendActualRate
                        With recommendationBlendActualRate
                            .loadDetail(Data.EditModes.Add, 0)
                            .RecommendationBlendActualID = recommendationBlendActual.ID
                            .RecommendationEvaluationID = CInt(localRecommendationBlendActualRate.RecommendationEvaluationID)
                            .Rate = localRecommendationBlendActualRate.Rate

                            If .updateDetail = False Then
                                MsgBox("Error updating Recommendation Blend Rate " & vbCrLf & "Error: " & .LastError)
                                recommendationBlendActualRate = Nothing
                            End If
                        End With
                    Next
                End If
            Next localRecommendationBlendActual


            'Update the Recommendation Current if no Current Recommendations
            If m_recommendation.getCurrentCount() = 0 Then
                ' This runs only when getCurrentCount reports no current recommendation.
                Data.Recommendation.RecommendationToCurrent(m_recommendation.ID, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Exposes m_recommendation as it stands: the source, the saved copy, or Nothing after a failed
    ''' parent save.
    ''' </summary>
    Public ReadOnly Property recommednation() As Data.Recommendation
        Get
            Return m_recommendation
        End Get
    End Property

    ''' <summary>
    ''' Lets the user choose the target season. A different season invalidates every row's zone and
    ''' section, because those belong to a season.
    ''' </summary>
    Private Sub cmdGrowingSeasonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles cmdGrowingSeasonSelect.Click

        Dim seasonYear As Data.SeasonYear = New Data.SeasonYear

        ' CObj makes the If expression's type Object, so an unset season passes Nothing rather
        ' than a Long 0.
        If selectList(seasonYear, If(m_seasonYear Is Nothing, Nothing, CObj(m_seasonYear.ID))) = System.Windows.Forms.DialogResult.OK Then
            If m_seasonYear Is Nothing OrElse seasonYear.ID <> m_seasonYear.ID Then
                m_seasonYear = seasonYear
                For Each gridRecommendation As gridRecommendation In m_gridRecommendations
                    With gridRecommendation
                        ' Both are cleared first, because the default routines leave a row
                        ' untouched when it already has a zone or section.
                        .ManagementZone = Nothing
                        .PaddockSection = Nothing
                    End With
                    defaultManagementZone(gridRecommendation)
                    defaultPaddockSection(gridRecommendation)
                Next
                displayGrid()
            End If
            ' Reached only when selectList returned OK, which it does only for a season other than
            ' the current one.
            Me.txtGrowingSeason.Text = m_seasonYear.SeasonYearName
        End If
    End Sub

#Region "Grid"
    ''' <summary>
    ''' Shows the list picker for explorer and loads the picked ID into that same object, which the
    ''' caller then uses. It returns Cancel when the pick equals originalID, and Abort when loading
    ''' the pick fails.
    ''' </summary>
    Private Function selectList(ByVal explorer As Data.Explorer, ByVal originalID As Object) As DialogResult
        Dim blnResult As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim frmListSelection As New frmListSelection(explorer, originalID, Nothing, False)

        With frmListSelection
            blnResult = .ShowDialog()

            If blnResult = System.Windows.Forms.DialogResult.OK Then
                ' Both sides are compared as strings, so Nothing equals an empty ID. For example,
                ' original 12 and pick 12 give Cancel, while original Nothing and pick 7 go on to
                ' load 7.
                If .ID & "" = originalID & "" Then
                    blnResult = Windows.Forms.DialogResult.Cancel
                Else
                    If explorer.loadDetail(Data.EditModes.Edit, .ID) = False Then
                        MsgBox("Error loading return ID (" & .ID & ") for " _
                                    & explorer.NodeName & " - " & explorer.LastError)
                        blnResult = Windows.Forms.DialogResult.Abort
                    End If
                End If
            End If

            ' The picker is disposed here because the caller never sees it.
            .Dispose()
        End With

        Return blnResult
    End Function


    ''' <summary>
    ''' Writes every row state into grid rows 1 onward. For a row with no zone, the ManagementZone
    ''' cell is left unchanged, so the name last shown there becomes the typed name used on Finish
    ''' unless the user edits it.
    ''' </summary>
    Private Sub displayGrid()

        Dim intRowIndex As Integer = 1

        For Each gridRecommendation As gridRecommendation In m_gridRecommendations
            With gridRecommendation

                Me.grdRecommendation.Item(intRowIndex, "Paddock") = .Paddock.PaddockName

                If .ManagementZone Is Nothing Then
                    Me.grdRecommendation.Item(intRowIndex, "ManagementZoneNew") = True
                Else
                    Me.grdRecommendation.Item(intRowIndex, "ManagementZone") = .ManagementZone.ManagementZoneName
                    Me.grdRecommendation.Item(intRowIndex, "ManagementZoneNew") = False
                End If

                If .PaddockSection Is Nothing Then
                    Me.grdRecommendation.Item(intRowIndex, "PaddockSectionNew") = True
                    ' A new section will copy the source section's crop and area, so those are
                    ' shown as a preview.
                    Me.grdRecommendation.Item(intRowIndex, "Crop") = m_dataUtil.getRefText("Ref_Crop", .localRecommendationEvaluation.PaddockSection.CropID)
                    Me.grdRecommendation.Item(intRowIndex, "Area") = .localRecommendationEvaluation.PaddockSection.Area
                Else
                    Me.grdRecommendation.Item(intRowIndex, "PaddockSection") = .PaddockSection.PaddockSectionName
                    Me.grdRecommendation.Item(intRowIndex, "PaddockSectionNew") = False
                    Me.grdRecommendation.Item(intRowIndex, "Crop") = m_dataUtil.getRefText("Ref_Crop", .PaddockSection.CropID)
                    Me.grdRecommendation.Item(intRowIndex, "Area") = .PaddockSection.Area
                End If
            End With
            intRowIndex += 1
        Next gridRecommendation
    End Sub


    Private Sub grdRecommendation_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRecommendation.RowColChange
        gridSetAllowEditing()
    End Sub

    ''' <summary>
    ''' Sets editability for the current cell's column from the current row's state. This runs on
    ''' every row or column change, so a column's setting always reflects the row being edited.
    ''' </summary>
    Private Sub gridSetAllowEditing()
        With Me.grdRecommendation
            ' No data row is current when the source has no evaluations.
            If .Row < .Rows.Fixed Then Exit Sub
            ' Grid row r maps to array index r - 1 because of the header row.
            Dim gridRecommendation As gridRecommendation = m_gridRecommendations(.Row - 1)
            Dim gridCol As C1.Win.C1FlexGrid.Column = .Cols.Item(.Col)

            ' Both sides are lowercased, so column names match regardless of case.
            Select Case gridCol.Name.ToLower()
                Case "ManagementZone".ToLower()
                    ' A name can be typed only while the row has no chosen zone, i.e. it will be
                    ' created.
                    gridCol.AllowEditing = gridRecommendation.ManagementZone Is Nothing

                Case "ManagementZoneSelect".ToLower()
                    gridCol.AllowEditing = True

                Case "ManagementZoneNew".ToLower()
                    gridCol.AllowEditing = True

                Case "PaddockSection".ToLower()
                    gridCol.AllowEditing = gridRecommendation.PaddockSection Is Nothing

                Case "PaddockSectionSelect".ToLower()
                    ' Choosing or creating a section needs a zone to search or to hang the new
                    ' section on.
                    gridCol.AllowEditing = gridRecommendation.ManagementZone IsNot Nothing

                Case "PaddockSectionNew".ToLower()
                    gridCol.AllowEditing = gridRecommendation.ManagementZone IsNot Nothing

                ' All other columns, such as Paddock, Crop and Area, are display-only.
                Case Else
                    gridCol.AllowEditing = False
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Rejects a blank entry in a column named ReportRef, with a beep, by cancelling the edit.
    ''' </summary>
    Private Sub grdRecommendation_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) _
                        Handles grdRecommendation.ValidateEdit
        With Me.grdRecommendation
            Dim gridCol As C1.Win.C1FlexGrid.Column = .Cols(e.Col)
            Dim strText As String
            Select Case gridCol.Name.ToLower()
                Case "ReportRef".ToLower()
                    strText = .Editor.Text
                    If strText.Trim.Length() = 0 Then
                        Beep()
                        e.Cancel = True
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Reacts to cell edits. Typed names need no handling, and the New check boxes change the row
    ''' state and redraw the grid.
    ''' </summary>
    Private Sub grdRecommendation_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
                        Handles grdRecommendation.AfterEdit
        With Me.grdRecommendation
            Dim gridRecommendation As gridRecommendation = m_gridRecommendations(e.Row - 1)

            Dim gridCol As C1.Win.C1FlexGrid.Column = .Cols(e.Col)

            Dim blnNew As Boolean

            Select Case gridCol.Name.ToLower()
                ' Typed zone and section names stay only in the grid and are read back on Finish.
                Case "ManagementZone".ToLower()

                ' Ticking New clears the zone and its section so typed names are used on Finish.
                ' Unticking it restores the default zone and then the default section.
                Case "ManagementZoneNew".ToLower()
                    blnNew = CBool(.Item(e.Row, e.Col))
                    If blnNew Then
                        gridRecommendation.ManagementZone = Nothing
                        gridRecommendation.PaddockSection = Nothing
                    Else
                        defaultManagementZone(gridRecommendation)
                        defaultPaddockSection(gridRecommendation)
                    End If
                    displayGrid()

                Case "PaddockSection".ToLower()

                ' Unticking looks up a section in the row's zone named like the source section. If
                ' none is found, the row stays New after the redraw.
                Case "PaddockSectionNew".ToLower()
                    blnNew = CBool(.Item(e.Row, e.Col))
                    If blnNew Then
                        gridRecommendation.PaddockSection = Nothing
                    Else
                        defaultPaddockSection(gridRecommendation)
                    End If

                    displayGrid()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Handles the select buttons by opening a picker filtered to the chosen season and paddock, or
    ''' to the row's zone.
    ''' </summary>
    Private Sub grdRecommendation_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
                Handles grdRecommendation.CellButtonClick
        With Me.grdRecommendation
            Dim gridRecommendation As gridRecommendation = m_gridRecommendations(e.Row - 1)

            Dim gridCol As C1.Win.C1FlexGrid.Column = .Cols(e.Col)

            Dim n As Object = Nothing

            Select Case gridCol.Name.ToLower()
                Case "ManagementZoneSelect".ToLower()
                    With gridRecommendation

                        If Not .ManagementZone Is Nothing Then
                            n = .ManagementZone.ID
                        End If
                        ' Only zones in the chosen season for this row's paddock are offered.
                        Dim ManagementZone As Data.ManagementZone = New Data.ManagementZone(Data.ManagementZone.KeyCols.SeasonYearID_PaddockID, _
                                    m_seasonYear.ID, .Paddock.ID)

                        If selectList(ManagementZone, n) = System.Windows.Forms.DialogResult.OK Then
                            If .ManagementZone Is Nothing OrElse _
                                        .ManagementZone.ID <> ManagementZone.ID Then
                                .ManagementZone = ManagementZone
                                ' The old section belongs to the previous zone, so it is dropped
                                ' and a same-named section is looked up in the new zone.
                                .PaddockSection = Nothing
                                defaultPaddockSection(gridRecommendation)
                            End If
                            displayGrid()
                        End If
                    End With

                Case "PaddockSectionSelect".ToLower()
                    With gridRecommendation
                        If Not .PaddockSection Is Nothing Then
                            n = .PaddockSection.ID
                        End If
                        ' Only sections of the row's current zone are offered.
                        Dim PaddockSection As Data.PaddockSection = New Data.PaddockSection(Data.PaddockSection.KeyCols.ManagementZoneID, _
                                    .ManagementZone.ID)

                        If selectList(PaddockSection, n) = System.Windows.Forms.DialogResult.OK Then
                            If .PaddockSection Is Nothing OrElse _
                                        .PaddockSection.ID <> PaddockSection.ID Then
                                .PaddockSection = PaddockSection
                            End If
                            displayGrid()
                        End If
                    End With
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Gives a row with no zone the zone in the chosen season named "All of " plus the paddock
    ''' name, e.g. "All of Hill". If there is no such zone, the row stays Nothing and is shown as
    ''' New.
    ''' </summary>
    Private Sub defaultManagementZone(ByVal gridRecommendation As gridRecommendation)

        ' Without a paddock or season there is nothing to search, so the row is marked New.
        If (gridRecommendation.Paddock Is Nothing Or m_seasonYear Is Nothing) Then
            gridRecommendation.ManagementZone = Nothing
            Exit Sub
        End If

        ' A zone already chosen is kept; callers clear it first when they want a new default.
        If gridRecommendation.ManagementZone IsNot Nothing Then
            Exit Sub
        End If

        Dim dTbl As DataTable = findManagementZone(gridRecommendation.Paddock, m_seasonYear)

        If Not dTbl Is Nothing AndAlso dTbl.Rows.Count > 0 Then

            gridRecommendation.ManagementZone = New Data.ManagementZone(Data.ManagementZone.KeyCols.PaddockID, _
                                            gridRecommendation.Paddock.ID)
            ' When several zones match, the first returned row is used.
            If gridRecommendation.ManagementZone.loadDetail(Data.EditModes.Edit, CLng(dTbl.Rows(0)("ManagementZoneID"))) = False Then
                MsgBox("ManagementZone load error: " & gridRecommendation.ManagementZone.LastError)
                gridRecommendation.ManagementZone = Nothing
            End If

        End If

    End Sub

    ''' <summary>
    ''' Gives a row with no section the section in its zone that has the same name as the source
    ''' section. If none matches, the row stays Nothing and is shown as New.
    ''' </summary>
    Private Sub defaultPaddockSection(ByVal gridRecommendation As gridRecommendation)
        If (gridRecommendation.ManagementZone Is Nothing Or m_seasonYear Is Nothing) Then
            gridRecommendation.PaddockSection = Nothing
            Exit Sub
        End If
        If (Not gridRecommendation.PaddockSection Is Nothing) Then
            Exit Sub
        End If
        ' The match is by name only. For example, source section "Block A" finds "Block A" in the
        ' target zone, if it exists.
        Dim dTbl As DataTable = findPaddockSection(gridRecommendation.localRecommendationEvaluation.PaddockSection, _
                    gridRecommendation.ManagementZone)
        If Not dTbl Is Nothing AndAlso dTbl.Rows.Count > 0 Then

            gridRecommendation.PaddockSection = New Data.PaddockSection(Data.PaddockSection.KeyCols.ManagementZoneID, _
                            gridRecommendation.ManagementZone.ID)
            If gridRecommendation.PaddockSection.loadDetail(Data.EditModes.Edit, CLng(dTbl.Rows(0)("PaddockSectionID"))) = False Then
                MsgBox("PaddockSection load error: " & gridRecommendation.PaddockSection.LastError)
                gridRecommendation.PaddockSection = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Queries zones by paddock, season and the name "All of " plus the paddock name, with the name
    ''' quoted by formatSQLString. It returns an empty table when nothing matches, and Nothing after
    ''' showing the error when the query fails.
    ''' </summary>
    Public Function findManagementZone(ByVal paddock As Data.Paddock, ByVal SeasonYear As Data.SeasonYear) As DataTable
        Dim dTbl As DataTable

        dTbl = m_dataUtil.getData("ManagementZone", "PaddockID = " & paddock.ID & _
                    " AND SeasonYearID = " & SeasonYear.ID & " AND ManagementZoneName = " & _
                    Data.DataUtil.formatSQLString("All of " & paddock.PaddockName))
        If dTbl Is Nothing Then
            MsgBox("ManagementZone select error: " & m_dataUtil.lastError)
            Return Nothing
        End If

        Return dTbl
    End Function

    ''' <summary>
    ''' Queries sections by zone ID and the given section's name, quoted the same way. An empty
    ''' table means no match, and Nothing means the query failed and was reported.
    ''' </summary>
    Public Function findPaddockSection(ByVal paddockSection As Data.PaddockSection, ByVal managementZone As Data.ManagementZone) As DataTable
        Dim dTbl As DataTable

        dTbl = m_dataUtil.getData("PaddockSection", "ManagementZoneID = " & managementZone.ID & _
                    " AND PaddockSectionName = " & _
                    Data.DataUtil.formatSQLString(paddockSection.PaddockSectionName))
        If dTbl Is Nothing Then
            MsgBox("PaddockSection select error: " & m_dataUtil.lastError)
            Return Nothing
        End If

        Return dTbl
    End Function


#End Region

#End Region


End Class
