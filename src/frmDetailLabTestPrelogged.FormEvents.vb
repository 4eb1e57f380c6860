' Event handlers for the lab test prelogged detail form, which adds, edits or deletes one
' prelogged lab test. The constructor takes the farm, paddock, season, evaluation and location
' context from a LabTestPreloggedUtil. Load sets the caption from the edit mode and calls
' displayDetail; in Add mode it then pre-fills many fields with values saved by the last
' successful OK. OK calls saveDetail and, only on success, writes those values back to settings.
' The picker buttons open modal dialogs, update the matching m_ fields and refresh part of the
' display, while the sample depth boxes on the general, grain and cotton tabs copy their text to
' one another.
Imports SoilMate
Imports SoilMate.LabTest
Imports SoilMate.Data
Imports SoilMate.Data.DataUtil
Imports SoilMate.Linq


Partial Public Class frmDetailLabTestPrelogged
    Inherits System.Windows.Forms.Form

#Region "Form Handling"

    ''' <summary>
    ''' Needs a non-Nothing utility object, which supplies the child rows and every context field
    ''' the other handlers read and change.
    ''' </summary>
    Public Sub New(ByVal LabTestPreloggedUtil As LabTestPreloggedUtil)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconLabTestGroup

        ' Checked before any field is set, so a bad call leaves no half-built form in use.
        If LabTestPreloggedUtil Is Nothing Then
            Throw New Exception("Valid LabTestPreloggedUtil object must be passed")
        End If

        m_labTestPreloggedUtil = LabTestPreloggedUtil

        'get a pointer to the underlying Child objects (if any)
        Dim LabTestPreloggedChildCount As Integer = 0
        ' Copies the existing children by position into m_labTestPreloggedChild, and the loop
        ' below fills the remaining slots up to index 9 with new empty children. For example,
        ' three existing children fill slots 0 to 2, and slots 3 to 9 get new objects, so every
        ' one of the ten slots holds an object.
        For Each preloggedChild As LabTestPreloggedChild In m_labTestPreloggedUtil.LabTestPreloggedChildCollection
            m_labTestPreloggedChild(LabTestPreloggedChildCount) = preloggedChild
            LabTestPreloggedChildCount += 1
        Next

        'initialise remaining child objects
        Do While LabTestPreloggedChildCount < 10
            m_labTestPreloggedChild(LabTestPreloggedChildCount) = New LabTestPreloggedChild
            LabTestPreloggedChildCount += 1
        Loop

        'extract parameters from utility object (ie Farm/Paddock)
        m_organisation = m_labTestPreloggedUtil.Organisation
        ' These cached values are the working copies the form edits. The season, evaluation,
        ' location and farm/paddock handlers below replace them, not the utility object.
        m_farm = m_labTestPreloggedUtil.Farm
        m_paddock = m_labTestPreloggedUtil.Paddock
        m_managementZone = m_labTestPreloggedUtil.ManagementZone
        m_paddockSection = m_labTestPreloggedUtil.PaddockSection
        m_seasonID = m_labTestPreloggedUtil.SeasonID
        m_year = m_labTestPreloggedUtil.Year
        m_evaluation = m_labTestPreloggedUtil.Evaluation
        m_location = m_labTestPreloggedUtil.Location
        m_locationSoilID = m_labTestPreloggedUtil.LocationSoilID

        ' The minimum is taken from the size set by InitializeComponent, before
        ' RestoreFormSettings runs, so it follows the designed layout and not a restored size.
        MinimumSize = New Size(Size.Width, Size.Height)
        Call RestoreFormSettings(Me, "", False)
    End Sub

    ''' <summary>
    ''' The order here matters: displayDetail fills the controls first, and in Add mode the saved
    ''' defaults are then written over them.
    ''' </summary>
    Private Sub frmDetailLabTestPrelogged_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Disable advanced tab
        m_gap = button_EvaluationSelect.Left - (text_Evaluation.Left + text_Evaluation.Width)
        TabItem_Advanced.Visible = False

        'throw proper form caption
        Select Case m_labTestPreloggedUtil.LabTestPrelogged.EditMode
            Case EditModes.Add : Me.Text = "Add Lab Test Prelogged"
            Case EditModes.Edit : Me.Text = "Edit Lab Test Prelogged"
            Case EditModes.Delete : Me.Text = "Delete Lab Test Prelogged"
            Case Else : MsgBox("Invalid form initialisation mode")
        End Select

        Call displayDetail()

        'if adding set last saved values from save settings
        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = Data.EditModes.Add Then

            ' The last PO, laboratory and test type go into fields and are applied below only when
            ' a value was saved. On a first run, with an empty or zero default, the values from
            ' displayDetail stay.
            m_lastPO = GetSetting(ApplicationTitle, Me.Name, "LastPONumberUsed", "")
            m_lastLabID = GetSettingInteger(ApplicationTitle, Me.Name, "LastLabID", 0)
            m_lastTestTypeID = GetSettingInteger(ApplicationTitle, Me.Name, "LastTestTypeID", 0)
            date_GrainHarvestDate.ValueObject = GetSettingDate(ApplicationTitle, Me.Name, "LastGrainHarvestDate", Nothing)
            date_GrainPlantingDate.ValueObject = GetSettingDate(ApplicationTitle, Me.Name, "LastGrainPlantingDate", Nothing)
            Me.text_SampleDepthFrom.Text = GetSetting(ApplicationTitle, Me.Name, "SampleDepthFrom", "")
            Me.text_SampleDepthTo.Text = GetSetting(ApplicationTitle, Me.Name, "SampleDepthTo", "")
            ' Each combo takes its saved value, or 0 when the setting is empty or missing. IIf
            ' evaluates both branches, so the setting is read twice. These key names must match
            ' the ones written in button_Ok_Click.
            Me.combo_District.SelectedValue = IIf(GetSetting(ApplicationTitle, Me.Name, "District", "") <> "", GetSetting(ApplicationTitle, Me.Name, "District", ""), 0)
            Me.text_DYP.Text = GetSetting(ApplicationTitle, Me.Name, "DYP", "")
            Me.text_ABY.Text = GetSetting(ApplicationTitle, Me.Name, "ABY", "")
            Me.Text_ADYP.Text = GetSetting(ApplicationTitle, Me.Name, "ADYP", "")
            Me.text_NonTestedNitricK.Text = GetSetting(ApplicationTitle, Me.Name, "NonTestedNitricK", "")
            Me.Combo_CropClass.SelectedValue = IIf(GetSetting(ApplicationTitle, Me.Name, "CropClass", "") <> "", GetSetting(ApplicationTitle, Me.Name, "CropClass", ""), 0)
            Me.Combo_PlantType.SelectedValue = IIf(GetSetting(ApplicationTitle, Me.Name, "PlantType", "") <> "", GetSetting(ApplicationTitle, Me.Name, "PlantType", ""), 0)
            Me.Combo_Harvested.SelectedValue = IIf(GetSetting(ApplicationTitle, Me.Name, "Harvested", "") <> "", GetSetting(ApplicationTitle, Me.Name, "Harvested", ""), 0)
            Me.Combo_DryMassRating.SelectedValue = IIf(GetSetting(ApplicationTitle, Me.Name, "DryMassRating", "") <> "", GetSetting(ApplicationTitle, Me.Name, "DryMassRating", ""), 0)
            Me.Combo_LegumeCrop.SelectedValue = IIf(GetSetting(ApplicationTitle, Me.Name, "LegumeCrop", "") <> "", GetSetting(ApplicationTitle, Me.Name, "LegumeCrop", ""), 0)
            Me.Combo_Irrigation.SelectedValue = IIf(GetSetting(ApplicationTitle, Me.Name, "Irrigation", "") <> "", GetSetting(ApplicationTitle, Me.Name, "Irrigation", ""), 0)
            Me.text_IrrigationVolume.Text = GetSetting(ApplicationTitle, Me.Name, "IrrigationVolume", "")
            Me.Text_NConcentration.Text = GetSetting(ApplicationTitle, Me.Name, "NConcentration", "")
            Me.Text_SConcentration.Text = GetSetting(ApplicationTitle, Me.Name, "SConcentration", "")
            Me.Text_KConcentration.Text = GetSetting(ApplicationTitle, Me.Name, "KConcentration", "")
            Me.text_NEstimate.Text = GetSetting(ApplicationTitle, Me.Name, "NEstimate", "")
            Me.text_SEstimate.Text = GetSetting(ApplicationTitle, Me.Name, "SEstimate", "")
            Me.text_KEstimate.Text = GetSetting(ApplicationTitle, Me.Name, "KEstimate", "")
            Me.combo_millbyproduct.SelectedValue = IIf(GetSetting(ApplicationTitle, Me.Name, "MillByProduct", "") <> "", GetSetting(ApplicationTitle, Me.Name, "MillByProduct", ""), 0)
            Me.Combo_MillByProductRate.SelectedValue = IIf(GetSetting(ApplicationTitle, Me.Name, "MillByProductRate", "") <> "", GetSetting(ApplicationTitle, Me.Name, "MillByProductRate", ""), 0)

            ' An empty PO, or a laboratory or test type ID of 0, means nothing was saved, so the
            ' control keeps its current value.
            If m_lastPO <> "" Then Me.txtPurchaseOrderNo.Text = m_lastPO

            If m_lastLabID <> 0 Then Me.cboLaboratory.SelectedValue = m_lastLabID

            If m_lastTestTypeID <> 0 Then Me.cboProduct.SelectedValue = m_lastTestTypeID

            ' In Add mode the growing season year starts as the current calendar year, replacing
            ' any year shown by displayDetail.
            Me.text_GrowingSeasonYear.Text = Year(Now())

        End If

    End Sub

    ''' <summary>
    ''' Saves the form's settings on every close, whether through OK, Cancel or the window's close
    ''' box.
    ''' </summary>
    Private Sub frmDetailLabTestPrelogged_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call SaveFormSettings(Me, "")
        m_dataUtil = Nothing
    End Sub

    ''' <summary>
    ''' Defaults are written only after saveDetail returns True. On failure the form stays open and
    ''' shows m_lastError, so the user can correct the entry and try again.
    ''' </summary>
    Private Sub button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Ok.Click

        If saveDetail() Then
            'save defaults 
            SaveSetting(ApplicationTitle, Me.Name, "LastPONumberUsed", Me.txtPurchaseOrderNo.Text)
            ' Concatenating with "" turns a Nothing combo value into an empty string before it is
            ' saved.
            SaveSetting(ApplicationTitle, Me.Name, "LastLabID", comboValue(Me.cboLaboratory) & "")
            SaveSetting(ApplicationTitle, Me.Name, "LastTestTypeID", comboValue(Me.cboProduct) & "")

            ' A date is stored only when one is set. Clearing a date therefore keeps the earlier
            ' saved default and does not erase it.
            If date_GrainPlantingDate.ValueObject IsNot Nothing Then 'Date Planted
                SaveSetting(ApplicationTitle, Me.Name, "LastGrainPlantingDate", date_GrainPlantingDate.Value)
            End If

            If date_GrainHarvestDate.ValueObject IsNot Nothing Then 'Date Harvested
                SaveSetting(ApplicationTitle, Me.Name, "LastGrainHarvestDate", date_GrainHarvestDate.Value)
            End If

            SaveSetting(ApplicationTitle, Me.Name, "SampleDepthFrom", text_SampleDepthFrom.Text)
            SaveSetting(ApplicationTitle, Me.Name, "SampleDepthTo", text_SampleDepthTo.Text)
            ' Stores the first column of the selected combo item. Load later assigns this value
            ' back through SelectedValue, so the column must hold the combo's value member.
            SaveSetting(ApplicationTitle, Me.Name, "District", convNullableInteger(Me.combo_District.SelectedItem(0)).Value)
            SaveSetting(ApplicationTitle, Me.Name, "DYP", text_DYP.Text)
            SaveSetting(ApplicationTitle, Me.Name, "ABY", text_ABY.Text)
            SaveSetting(ApplicationTitle, Me.Name, "ADYP", Me.Text_ADYP.Text)
            SaveSetting(ApplicationTitle, Me.Name, "NonTestedNitricK", Me.text_NonTestedNitricK.Text)
            SaveSetting(ApplicationTitle, Me.Name, "CropClass", convNullableInteger(Me.Combo_CropClass.SelectedItem(0)).Value)
            SaveSetting(ApplicationTitle, Me.Name, "PlantType", convNullableInteger(Me.Combo_PlantType.SelectedItem(0)).Value)
            SaveSetting(ApplicationTitle, Me.Name, "Harvested", convNullableInteger(Me.Combo_Harvested.SelectedItem(0)).Value)
            SaveSetting(ApplicationTitle, Me.Name, "DryMassRating", convNullableInteger(Me.Combo_DryMassRating.SelectedItem(0)).Value)
            SaveSetting(ApplicationTitle, Me.Name, "LegumeCrop", convNullableInteger(Me.Combo_LegumeCrop.SelectedItem(0)).Value)
            SaveSetting(ApplicationTitle, Me.Name, "Irrigation", convNullableInteger(Me.Combo_Irrigation.SelectedItem(0)).Value)
            SaveSetting(ApplicationTitle, Me.Name, "IrrigationVolume", Me.text_IrrigationVolume.Text)
            SaveSetting(ApplicationTitle, Me.Name, "NConcentration", Me.Text_NConcentration.Text)
            SaveSetting(ApplicationTitle, Me.Name, "SConcentration", Me.Text_SConcentration.Text)
            SaveSetting(ApplicationTitle, Me.Name, "KConcentration", Me.Text_KConcentration.Text)
            SaveSetting(ApplicationTitle, Me.Name, "NEstimate", Me.text_NEstimate.Text)
            SaveSetting(ApplicationTitle, Me.Name, "SEstimate", Me.text_SEstimate.Text)
            SaveSetting(ApplicationTitle, Me.Name, "KEstimate", Me.text_KEstimate.Text)
            SaveSetting(ApplicationTitle, Me.Name, "MillByProduct", convNullableInteger(combo_millbyproduct.SelectedItem(0)).Value)
            SaveSetting(ApplicationTitle, Me.Name, "MillByProductRate", convNullableInteger(Me.Combo_MillByProductRate.SelectedItem(0)).Value)

            ' On a modal form, setting DialogResult closes the dialog by itself, so Close is
            ' called only when the form is shown modeless.
            DialogResult = Windows.Forms.DialogResult.OK
            If Not Modal = True Then Me.Close()
        Else
            MsgBox("Error updating details" & ControlChars.CrLf & "Error: " & m_lastError)
        End If
    End Sub

    Private Sub button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Cancel.Click
        ' Nothing is saved on Cancel, and the defaults in settings stay as they were.
        DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Modal = True Then Me.Close()
    End Sub

    ''' <summary>
    ''' The result of the validation is not used to set e.Cancel, so focus can leave the box
    ''' whatever the outcome.
    ''' </summary>
    Private Sub text_Description_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_Description.Validating
        Call validateDescription()
    End Sub

    Private Sub text_Barcode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_Barcode.Validating
        Call validateBarcode()
    End Sub

#End Region

#Region "Farm"

    ''' <summary>
    ''' Opens the tree picker and takes the selected explorer and ID only when the user confirms.
    ''' </summary>
    Private Sub button_FarmPaddockSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_FarmPaddockSelect.Click

        Dim selectedExplorer As Explorer = Nothing
        Dim selectedID As Long
        Dim formResult As DialogResult

        Dim frm As New frmTreeSelection
        formResult = frm.ShowDialog()
        If formResult = System.Windows.Forms.DialogResult.OK Then
            selectedExplorer = frm.SelectedExplorer
            selectedID = frm.SelectedID
        End If

        frm.Dispose()
        ' Handles pending window messages after the dialog is disposed, so the screen is updated
        ' before populateFarmPaddock runs.
        System.Windows.Forms.Application.DoEvents()

        ' LoadSugarPaddocks runs only after a confirmed selection, whereas validateFarmPaddock
        ' below also runs when the picker is cancelled.
        If formResult = System.Windows.Forms.DialogResult.OK And Not selectedExplorer Is Nothing Then
            Call populateFarmPaddock(selectedExplorer, selectedID)
            LoadSugarPaddocks() 'ATN SUGAR
        End If

        validateFarmPaddock()

    End Sub

    ''' <summary>
    ''' Opens the add-location dialog under the most specific known parent: the paddock, else the
    ''' farm, else the organisation, else Nothing when none is set.
    ''' </summary>
    Private Sub button_FarmPaddockAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_FarmPaddockAdd.Click

        Dim selectedExplorer As Explorer = Nothing
        Dim selectedID As Long
        Dim formResult As DialogResult
        Dim parentLocation As Explorer = Nothing

        If Not m_paddock Is Nothing Then
            parentLocation = m_paddock
        ElseIf Not m_farm Is Nothing Then
            parentLocation = m_farm
        ElseIf Not m_organisation Is Nothing Then
            parentLocation = m_organisation
        End If

        Dim frm As New frmDetailLocationAdd(parentLocation)
        formResult = frm.ShowDialog()
        If formResult = System.Windows.Forms.DialogResult.OK Then
            selectedExplorer = frm.SelectedExplorer
            selectedID = frm.SelectedID
        End If

        frm.Dispose()
        System.Windows.Forms.Application.DoEvents()

        ' A location created here populates the form the same way as a selected one, but
        ' LoadSugarPaddocks and validateFarmPaddock are not called.
        If formResult = System.Windows.Forms.DialogResult.OK And Not selectedExplorer Is Nothing Then
            Call populateFarmPaddock(selectedExplorer, selectedID)
        End If

    End Sub

#End Region

#Region "GrowingSeason"

    ''' <summary>
    ''' The farm, paddock and paddock section display is refreshed only when the year is valid, so
    ''' an invalid year leaves the previous display in place.
    ''' </summary>
    Private Sub text_GrowingSeasonYear_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrowingSeasonYear.Validating
        If Not validateGrowingSeasonYear() Then
            Exit Sub
        End If
        displayDetailFarmPaddockPaddockSection()
    End Sub

    Private Sub combo_GrowingSeasonSeason_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_GrowingSeasonSeason.SelectionChangeCommitted
        ' A committed selection that fails validateCombo clears m_seasonID, and the display is
        ' refreshed either way.
        If validateCombo(Me.combo_GrowingSeasonSeason, False) Then m_seasonID = Me.combo_GrowingSeasonSeason.SelectedValue Else m_seasonID = Nothing
        displayDetailFarmPaddockPaddockSection()
    End Sub

    ''' <summary>
    ''' The picker returns a season-year ID. The record loaded for it supplies both the season and
    ''' the growing year, which are written to the fields and to their controls together.
    ''' </summary>
    Private Sub button_SeasonYearSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_SeasonYearSelection.Click

        Dim newSeasonYear As New Data.SeasonYear
        Dim frmSelect As New frmListSelection(newSeasonYear, Nothing, Nothing, False)

        If frmSelect.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Call newSeasonYear.loadDetail(EditModes.Edit, frmSelect.ID)
            m_seasonID = newSeasonYear.SeasonID
            m_year = newSeasonYear.GrowingYear
            Me.combo_GrowingSeasonSeason.SelectedValue = m_seasonID
            Me.text_GrowingSeasonYear.Text = m_year
        End If

        frmSelect.Dispose()

    End Sub

#End Region

#Region "Evaluation"

    ''' <summary>
    ''' The picker starts at the current evaluation's ID, else the system-wide DefaultEvaluationID
    ''' when it parses as a Long, else -1. The list is filtered to evaluations linked to the current
    ''' user's adviser ID.
    ''' </summary>
    Private Sub button_EvaluationSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_EvaluationSelect.Click

        Dim formSearchSelect As frmListSelection
        Dim evaluationIDStart As Long = -1

        'Determine the defaultvalue to start from
        If m_evaluation Is Nothing Then
            Dim DefaultStartID As String = GetSetting(ApplicationTitle, "System", "DefaultEvaluationID", "")
            If m_dataUtil.validateLong(DefaultStartID, False, False) Then
                evaluationIDStart = DefaultStartID
            End If
        Else
            evaluationIDStart = m_evaluation.ID
        End If

        ' m_dataUtil is used above to check the stored ID; the Closing handler sets it to Nothing.
        formSearchSelect = New frmListSelection(New Data.Evaluation, evaluationIDStart, New Data.AdviserEvaluation(Data.AdviserEvaluation.KeyCols.AdviserID, g_currentUserAdviserID), False)
        If formSearchSelect.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If m_evaluation Is Nothing Then m_evaluation = New Data.Evaluation
            ' A successful load makes the chosen ID the new system-wide default for later pickers.
            ' A failed load clears m_evaluation, so displayDetailEvaluation shows no evaluation.
            If m_evaluation.loadDetail(EditModes.Edit, formSearchSelect.ID) Then
                'I store the default value of the evaluation
                SaveSetting(ApplicationTitle, "System", "DefaultEvaluationID", formSearchSelect.ID)
            Else
                m_evaluation = Nothing
            End If

            Call displayDetailEvaluation()
        End If
        formSearchSelect.Dispose()

    End Sub

#End Region

#Region "Location"

    ''' <summary>
    ''' Uses the same start-ID rule as the evaluation picker with the DefaultLocationID setting, but
    ''' applies no filter to the list.
    ''' </summary>
    Private Sub button_LocationSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_LocationSelect.Click

        Dim formSearchSelect As frmListSelection
        Dim locationIDStart As Long = -1

        'Determine the defaultvalue to start from
        If m_location Is Nothing Then
            Dim DefaultStartID As String = GetSetting(ApplicationTitle, "System", "DefaultLocationID", "")
            If m_dataUtil.validateLong(DefaultStartID, False, False) Then
                locationIDStart = DefaultStartID
            End If
        Else
            locationIDStart = m_location.ID
        End If

        formSearchSelect = New frmListSelection(New Data.Location, locationIDStart, Nothing, False)
        With formSearchSelect
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                If m_location Is Nothing Then m_location = New Data.Location
                ' A successful load saves the chosen ID as the default. A failed load clears
                ' m_location.
                If m_location.loadDetail(EditModes.Edit, .ID) Then
                    'I store the default value of the location
                    SaveSetting(ApplicationTitle, "System", "DefaultLocationID", .ID)
                Else
                    m_location = Nothing
                End If
            End If
            ' The dialog is disposed before the display refresh, and displayDetailLocation runs
            ' even when the picker was cancelled.
            .Dispose()

            Call displayDetailLocation()
        End With

    End Sub

    Private Sub combo_LocationSoil_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_LocationSoil.SelectionChangeCommitted

        ' A selection that cannot be converted is stored as soil ID 0.
        m_locationSoilID = convInteger(combo_LocationSoil.SelectedValue, 0)

    End Sub
#End Region

#Region "line02"

    ''' <summary>
    ''' Fills in the default values for the grain model. The cotton button below does the same for
    ''' the cotton model.
    ''' </summary>
    Private Sub button_GrainDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GrainDefaults.Click
        'populate <Sample, Product, Crop and Rate information>.. DEFAULTS
        populateDefaults(Models.Grain)
    End Sub

    Private Sub button_CottonDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_CottonDefaults.Click
        'populate <Sample, Product, Crop and Rate information>.. DEFAULTS
        populateDefaults(Models.Cotton)
    End Sub

#End Region

#Region "AssociatedProfile Grids"
    ''' <summary>
    ''' One handler serves both grids. The sender gives the grid that raised the event, and the
    ''' edited row is passed on for barcode matching.
    ''' </summary>
    Private Sub grid_AssociatedProfile_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_GrainAssociatedProfile.AfterEdit, grid_CottonAssociatedProfile.AfterEdit
        Call showBarcodeMatchRow(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row))
    End Sub

    ''' <summary>
    ''' Only the grain grid refreshes its product list before an edit; the cotton grid has no
    ''' BeforeEdit handler here.
    ''' </summary>
    Private Sub grid_GrainAssociatedProfile_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_GrainAssociatedProfile.BeforeEdit
        setProducts(sender)
    End Sub

    ''' <summary>
    ''' Both grids share this handler, so editing rules are reapplied for the grid whose cursor
    ''' moved.
    ''' </summary>
    Private Sub grid_AssociatedProfile_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid_GrainAssociatedProfile.RowColChange, grid_CottonAssociatedProfile.RowColChange
        setAssociatedEditing(sender)
    End Sub

    Private Sub button_GrainUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GrainUp.Click
        Call MoveUp(grid_GrainAssociatedProfile)
    End Sub

    Private Sub button_GrainDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GrainDown.Click
        Call MoveDown(grid_GrainAssociatedProfile)
    End Sub

    Private Sub button_CottonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_CottonUp.Click
        Call MoveUp(grid_CottonAssociatedProfile)
    End Sub

    Private Sub button_CottonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_CottonDown.Click
        Call MoveDown(grid_CottonAssociatedProfile)
    End Sub

    ''' <summary>
    ''' FinishEditing commits any open cell edit first, so the typed value moves with its row. A row
    ''' can move up only if it is below the first data row. For example, with one fixed row, row 1
    ''' stays put and row 3 moves to position 2.
    ''' </summary>
    Private Sub MoveUp(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)
        grid_AssociatedProfile.FinishEditing()
        If grid_AssociatedProfile.Row > grid_AssociatedProfile.Rows.Fixed Then
            grid_AssociatedProfile.Rows.MoveRange(grid_AssociatedProfile.Row, 1, grid_AssociatedProfile.Row - 1)
        End If
    End Sub

    ''' <summary>
    ''' The row must be a data row and not the last one. For example, with one fixed row and five
    ''' rows in all, row 4 stays and row 2 moves to position 3. A cursor outside the data rows fails
    ''' the first test.
    ''' </summary>
    Private Sub MoveDown(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)
        grid_AssociatedProfile.FinishEditing()
        If (grid_AssociatedProfile.Row >= grid_AssociatedProfile.Rows.Fixed) And (grid_AssociatedProfile.Row < grid_AssociatedProfile.Rows.Count - 1) Then
            grid_AssociatedProfile.Rows.MoveRange(grid_AssociatedProfile.Row, 1, grid_AssociatedProfile.Row + 1)
        End If
    End Sub

#End Region

#Region "Sample Depth"

    Private Sub text_SampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_SampleDepthFrom.Validating
        Call validateSampleDepthFrom()
    End Sub

    Private Sub text_SampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_SampleDepthTo.Validating
        Call validateSampleDepthTo()
    End Sub

    ''' <summary>
    ''' The general depth boxes copy their text to the grain and cotton tabs when they lose focus.
    ''' The handlers below copy tab edits back, so whichever box was edited last sets all three.
    ''' </summary>
    Private Sub text_SampleDepthFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_SampleDepthFrom.LostFocus
        text_GrainSampleDepthFrom.Text = text_SampleDepthFrom.Text
        text_CottonSampleDepthFrom.Text = text_SampleDepthFrom.Text
    End Sub

    Private Sub text_SampleDepthTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_SampleDepthTo.LostFocus
        text_GrainSampleDepthTo.Text = text_SampleDepthTo.Text
        text_CottonSampleDepthTo.Text = text_SampleDepthTo.Text
    End Sub

    Private Sub text_GrainSampleDepthFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_GrainSampleDepthFrom.LostFocus
        text_SampleDepthFrom.Text = text_GrainSampleDepthFrom.Text
    End Sub

    Private Sub text_GrainSampleDepthTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_GrainSampleDepthTo.LostFocus
        text_SampleDepthTo.Text = text_GrainSampleDepthTo.Text
    End Sub

    Private Sub text_CottonSampleDepthFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_CottonSampleDepthFrom.LostFocus
        text_SampleDepthFrom.Text = text_CottonSampleDepthFrom.Text
    End Sub

    Private Sub text_CottonSampleDepthTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_CottonSampleDepthTo.LostFocus
        text_SampleDepthTo.Text = text_CottonSampleDepthTo.Text
    End Sub

#End Region

#Region "Grain Additional Information"

    ''' <summary>
    ''' These validators only check the grain fields; the LostFocus handlers above copy the depth
    ''' values whether or not the checks pass.
    ''' </summary>
    Private Sub text_GrainSampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainSampleDepthFrom.Validating
        Call validateGrainSampleDepthFrom()
    End Sub

    Private Sub text_GrainSampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainSampleDepthTo.Validating
        Call validateGrainSampleDepthTo()
    End Sub

    Private Sub text_GrainBulkDensity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainBulkDensity.Validating
        Call validateGrainBulkDensity()
    End Sub

    Private Sub text_GrainTargetYield_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainTargetYield.Validating
        Call validateGrainTargetYield()
    End Sub

#End Region

End Class

