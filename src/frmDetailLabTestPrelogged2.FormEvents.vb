' Handles the events of a form for entering prelogged lab test samples. The constructor copies the
' supplied util's children into a fixed ten-slot array and copies its location and season context
' into form fields. Load then resolves the paddock, farm and organisation chain, sets the caption
' from the edit mode and calls displayDetail. In Add mode it also prefills controls from per-form
' saved settings. OK calls saveDetail and, on success, writes those same setting keys back so the
' next Add starts from the last entry. Picker buttons open modal dialogs, store the result in m_
' fields and refresh the matching display helper, while grid edit events recompute product lists
' and evaluations.
Imports SoilMate.Data

Partial Public Class frmDetailLabTestPrelogged2
	Inherits System.Windows.Forms.Form

#Region "Methods"

  ''' <summary>
  ''' LINQ data context built from the global connection string; resetEvaluationFromSampleType uses
  ''' it to look up a TestType by its code.
  ''' </summary>
  Private _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
	''' <summary>
	''' Declared with upper bound 9, so it holds exactly ten slots (0 to 9), and the constructor
	''' fills every one of them.
	''' </summary>
	Private m_labTestPreloggedChild(9) As SoilMate.LabTest.LabTestPreloggedChild
	Private m_dataUtil As New SoilMate.Data.DataUtil
	Private m_GPSCoords As Boolean = False

	''' <summary>
	''' LabTestPreloggedUtil must not be Nothing, or construction throws before any field is set.
	''' InitializeComponent runs first so that Icon, Size and the controls exist before they are
	''' used.
	''' </summary>
	Public Sub New(ByVal LabTestPreloggedUtil As SoilMate.LabTest.LabTestPreloggedUtil)
		InitializeComponent()

		Me.Icon = g_iconLabTestGroup
		If LabTestPreloggedUtil Is Nothing Then
			Throw New System.Exception("Valid LabTestPreloggedUtil object must be passed")
		Else
      Me.m_labTestPreloggedUtil = LabTestPreloggedUtil
			Dim index As Integer = 0
			' Children are copied in collection order into slots 0 upward; the collection can hold
			' at most ten, since an eleventh would index past the array bound.
			For Each labtestPreloggedChild As SoilMate.LabTest.LabTestPreloggedChild In Me.m_labTestPreloggedUtil.LabTestPreloggedChildCollection
				Me.m_labTestPreloggedChild(index) = labtestPreloggedChild
				index += 1
			Next
			' Pads the unused slots with new empty children so no slot is Nothing; for example,
			' three children fill slots 0 to 2 and slots 3 to 9 get fresh objects.
			While index < 10
				Me.m_labTestPreloggedChild(index) = New SoilMate.LabTest.LabTestPreloggedChild()
        index += 1
			End While
		End If

		' Only reached when the util was valid, because the Else branch is the only path that does
		' not throw.
		Me.m_organisation = Me.m_labTestPreloggedUtil.Organisation
		Me.m_farm = Me.m_labTestPreloggedUtil.Farm
		Me.m_paddock = Me.m_labTestPreloggedUtil.Paddock
    Me.m_managementZone = Me.m_labTestPreloggedUtil.ManagementZone
    Me.m_paddockSection = Me.m_labTestPreloggedUtil.PaddockSection
    Me.m_seasonID = Me.m_labTestPreloggedUtil.SeasonID
    Me.m_year = Me.m_labTestPreloggedUtil.Year
    Me.m_evaluation = Me.m_labTestPreloggedUtil.Evaluation
    Me.m_location = Me.m_labTestPreloggedUtil.Location
    Me.m_locationSoilID = Me.m_labTestPreloggedUtil.LocationSoilID
		' Captures the designer size as the minimum before RestoreFormSettings applies any saved
		' size, so the user cannot shrink the form below its designed layout.
		Me.MinimumSize = New System.Drawing.Size(Me.Size.Width, Me.Size.Height)
		RestoreFormSettings(Me, "", False)
	End Sub

	''' <summary>
	''' Set by the caller before the form loads; when it has a value, Load reloads the paddock from
	''' it, replacing the paddock taken from the util.
	''' </summary>
	Public Property PaddockID() As Long?
		Get
			Return m_PaddockID
		End Get
		Set(ByVal value As Long?)
			m_PaddockID = value
		End Set
	End Property

	Private Sub frmDetailLabTestPrelogged_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		' Set form mode and initialise form components
		' Populate details if applicable

		ToolTip1.SetToolTip(lblCropInfo, "Enter crop variety, specie or growth stage.")

		' Reloads the chain paddock, then farm, then organisation. If the paddock fails to load it
		' becomes Nothing, the farm from the constructor is kept, and the organisation is still
		' reloaded from that farm.
		If m_PaddockID.HasValue Then
			m_paddock = New Data.Paddock
			If Not m_paddock.loadDetail(EditModes.Edit, m_PaddockID.Value) Then m_paddock = Nothing
			If m_paddock IsNot Nothing Then
				m_farm = New Farm
				m_farm.loadDetail(EditModes.Edit, m_paddock.FarmID)
			End If

			If m_farm IsNot Nothing Then
				m_organisation = New Organisation
				m_organisation.loadDetail(EditModes.Edit, m_farm.OrganisationID)
			End If
		End If

		' Measures the horizontal gap between the evaluation textbox's right edge and its select
		' button from the layout as it stands at load.
		m_gap = button_EvaluationSelect.Left - (text_Evaluation.Left + text_Evaluation.Width)

    '7 Dec 2011
    TabItem_Advanced.Visible = False

		' Only Add mode restores the associated profile grid setting, which pairs with
		' SaveAssociatedProfileSetting in the OK handler.
		Select Case m_labTestPreloggedUtil.LabTestPrelogged.EditMode
			Case EditModes.Add
				Me.Text = "Add Lab Test Prelogged"
				RestoreAssociatedProfileSetting(grid_Samples)
			Case EditModes.Edit
				Me.Text = "Edit Lab Test Prelogged"
			Case EditModes.Delete
				Me.Text = "Delete Lab Test Prelogged"
			Case Else
				MsgBox("Invalid form initialisation mode")
		End Select

		' Runs before the Add-mode defaults below, so any restored setting overwrites what
		' displayDetail showed.
		displayDetail()

		If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = Data.EditModes.Add Then

			' The empty Catch means any failure, such as CInt on a non-numeric stored
			' EvaluationID, quietly stops the prefill at that point and leaves the remaining
			' controls as displayDetail set them.
			Try
				m_lastPO = GetSetting(ApplicationTitle, Me.Name, "LastPONumberUsed", "")
				' IsNumeric guards the integer read, so a missing or non-numeric stored value maps
				' to 0, which later lines treat as no selection.
				If IsNumeric(GetSetting(ApplicationTitle, Me.Name, "LastLabID", "")) Then
					m_lastLabID = GetSettingInteger(ApplicationTitle, Me.Name, "LastLabID", 0)
				Else
					m_lastLabID = 0
				End If
				If IsNumeric(GetSetting(ApplicationTitle, Me.Name, "LastTestTypeID", "")) Then
					m_lastTestTypeID = GetSettingInteger(ApplicationTitle, Me.Name, "LastTestTypeID", 0)
				Else
					m_lastTestTypeID = 0
				End If

				date_GrainHarvestDate.ValueObject = GetSettingDate(ApplicationTitle, Me.Name, "LastGrainHarvestDate", Nothing)
				date_GrainPlantingDate.ValueObject = GetSettingDate(ApplicationTitle, Me.Name, "LastGrainPlantingDate", Nothing)

        ' Rows.Fixed is the count of header rows, so it is also the index of the first data row,
        ' the only row these defaults fill.
        With grid_SurfaceSample.Rows(grid_SurfaceSample.Rows.Fixed)

          .Item("SampleDepthFrom") = GetSetting(ApplicationTitle, Me.Name, "SampleDepthFrom", "")
          .Item("SampleDepthTo") = GetSetting(ApplicationTitle, Me.Name, "SampleDepthTo", "")
          .Item("BulkDensity") = GetSetting(ApplicationTitle, Me.Name, "BulkDensity", "")

          If GetSetting(ApplicationTitle, Me.Name, "EvaluationID", "") <> "" Then
            ' EvaluationID is the value the OK handler saved; getEvaluation turns it back into the
            ' cell's display text.
            .Item("Evaluation") = getEvaluation(CInt(GetSetting(ApplicationTitle, Me.Name, "EvaluationID", "")))
          Else
            .Item("Evaluation") = ""
          End If

          If m_lastTestTypeID <> 0 Then
            ' The stored test type ID is shown as its product code; the OK handler reverses this
            ' with getProductID.
            .Item("Product") = getProductCode(m_lastTestTypeID)
          Else
            .Item("Product") = ""
          End If

        End With

        ' The sample date is never restored and always defaults to the current time.
        date_SampleDateTime.ValueObject = Now
        text_LatitudeGPS.Text = GetSetting(ApplicationTitle, Me.Name, "Latitude", "")
        text_LongitudeGPS.Text = GetSetting(ApplicationTitle, Me.Name, "Longitude", "")
        text_EastingNorthingZone.Text = GetSetting(ApplicationTitle, Me.Name, "Zone", "")

        ' This restored year is overwritten with the current year further down whenever the Try
        ' reaches that line.
        text_GrowingSeasonYear.Text = GetSetting(ApplicationTitle, Me.Name, "SeasonYear", "")

        If GetSetting(ApplicationTitle, Me.Name, "Season", "") <> "" Then
          combo_GrowingSeasonSeason.SelectedValue = GetSetting(ApplicationTitle, Me.Name, "Season", "")
        End If

        If GetSetting(ApplicationTitle, Me.Name, "SoilTexture", "") <> "" Then
          combo_SoilTexture.SelectedValue = GetSetting(ApplicationTitle, Me.Name, "SoilTexture", "")
        End If

        txtCropInfo.Text = GetSetting(ApplicationTitle, Me.Name, "CropInfo", "")


        ' Falls back to the last saved PaddockID only when neither the util nor the PaddockID
        ' property produced a paddock, then repeats the same paddock, farm and organisation load
        ' chain.
        If m_paddock Is Nothing Then
          If GetSetting(ApplicationTitle, Me.Name, "PaddockID", "") <> "" Then
            m_PaddockID = CLng(GetSetting(ApplicationTitle, Me.Name, "PaddockID", ""))
            m_paddock = New Data.Paddock
            If Not m_paddock.loadDetail(EditModes.Edit, m_PaddockID.Value) Then m_paddock = Nothing
            If m_paddock IsNot Nothing Then
              m_farm = New Farm
              m_farm.loadDetail(EditModes.Edit, m_paddock.FarmID)
            End If

            If m_farm IsNot Nothing Then
              m_organisation = New Organisation
              m_organisation.loadDetail(EditModes.Edit, m_farm.OrganisationID)
            End If

            If m_paddock IsNot Nothing Then
            text_Organisation.Text = m_organisation.OrganisationName
            text_Farm.Text = m_farm.FarmName
            text_Paddock.Text = m_paddock.PaddockName
            End If

          End If

          ' The paddock section is restored only inside this no-paddock branch, so a form opened
          ' with a paddock keeps its section as displayDetail set it.
          If GetSetting(ApplicationTitle, Me.Name, "PaddockSectionID", "") <> "" Then
            combo_PaddockSection.SelectedValue = GetSetting(ApplicationTitle, Me.Name, "PaddockSectionID", "")
          End If
        End If


        If m_lastPO <> "" Then
          txtPurchaseOrderNo.Text = m_lastPO
        End If

        If m_lastLabID <> 0 Then
          cboLaboratory.SelectedValue = m_lastLabID
        End If

        If m_lastTestTypeID <> 0 Then
          cboProduct.SelectedValue = m_lastTestTypeID
        End If

        ' Sets the growing season year to the current calendar year, for example 2024 from
        ' Year(Now), replacing the value restored earlier.
        text_GrowingSeasonYear.Text = CStr(Year(Now))

      Catch ex As Exception

      End Try
		End If


  End Sub

  ''' <summary>
  ''' Saves size and position under the same empty key that RestoreFormSettings read in the
  ''' constructor.
  ''' </summary>
  Private Sub frmDetailLabTestPrelogged_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    ' Tidy up
    SaveFormSettings(Me, "")
    Me.m_dataUtil = Nothing
  End Sub

  ''' <summary>
  ''' Settings are written only after saveDetail succeeds, so a failed or cancelled entry does not
  ''' change the next form's defaults.
  ''' </summary>
  Private Sub button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Ok.Click
    ' Save details
    ' Close

    If saveDetail() Then

      ' Save extra details for the next entry
      With grid_SurfaceSample.Rows(grid_SurfaceSample.Rows.Fixed)

        ' Each key written here is read back by Load in Add mode under the same section, Me.Name.
        SaveSetting(ApplicationTitle, Me.Name, "LastPONumberUsed", txtPurchaseOrderNo.Text)

        ' Appending an empty string turns a Nothing combo value into "", which Load's IsNumeric
        ' check then maps to 0.
        SaveSetting(ApplicationTitle, Me.Name, "LastLabID", SoilMate.Data.DataUtil.comboValue(cboLaboratory) & "")

        SaveSetting(ApplicationTitle, Me.Name, "LastTestTypeID", getProductID(.Item("Product")) & "")
        If Not date_GrainPlantingDate.ValueObject Is Nothing Then
          SaveSetting(ApplicationTitle, Me.Name, "LastGrainPlantingDate", date_GrainPlantingDate.Value)
        End If
        If Not date_GrainHarvestDate.ValueObject Is Nothing Then
          SaveSetting(ApplicationTitle, Me.Name, "LastGrainHarvestDate", date_GrainHarvestDate.Value)
        End If
        ' Not Nothing Is x is the same test as x IsNot Nothing, so an empty cell keeps the
        ' previously stored value.
        If Not Nothing Is .Item("SampleDepthFrom") Then
          SaveSetting(ApplicationTitle, Me.Name, "SampleDepthFrom", .Item("SampleDepthFrom"))
        End If
        If Not Nothing Is .Item("SampleDepthTo") Then
          SaveSetting(ApplicationTitle, Me.Name, "SampleDepthTo", .Item("SampleDepthTo"))
        End If
        If Not Nothing Is .Item("BulkDensity") Then
          SaveSetting(ApplicationTitle, Me.Name, "BulkDensity", .Item("BulkDensity"))
        End If
        If Not Nothing Is .Item("Evaluation") Then
          ' Skips blank text and any text containing "[0]", such as "<No Evaluation> [0]", so only
          ' a real evaluation ID is remembered.
          If (.Item("Evaluation") <> "" And .Item("evaluation") <> "<No Evaluation> [0]" And Not .Item("Evaluation").ToString.Contains("[0]")) Then
            SaveSetting(ApplicationTitle, Me.Name, "EvaluationID", getEvalIDFromRow(.Item("Evaluation")).Value)
          End If
        End If


      End With

      ' The paddock section is optional; when none is set, the previous stored ID stays.
      If Not Nothing Is m_paddockSection Then
        SaveSetting(ApplicationTitle, Me.Name, "PaddockSectionID", m_paddockSection.ID)
      End If

      ' These lines dereference m_paddock and m_organisation without a Nothing check, so both must
      ' be set once saveDetail has succeeded.
      SaveSetting(ApplicationTitle, Me.Name, "PaddockID", m_paddock.ID)
      SaveSetting(ApplicationTitle, Me.Name, "FarmID", m_paddock.FarmID)
      SaveSetting(ApplicationTitle, Me.Name, "OrganisationID", m_organisation.ID)
      SaveSetting(ApplicationTitle, Me.Name, "Latitude", text_LatitudeGPS.Text)
      SaveSetting(ApplicationTitle, Me.Name, "Longitude", text_LongitudeGPS.Text)
      SaveSetting(ApplicationTitle, Me.Name, "Zone", text_EastingNorthingZone.Text)

      SaveSetting(ApplicationTitle, Me.Name, "SeasonYear", text_GrowingSeasonYear.Text)
      SaveSetting(ApplicationTitle, Me.Name, "Season", SoilMate.Data.DataUtil.comboValue(combo_GrowingSeasonSeason))
      'can sometimes reach here with dbnull
      If Not combo_SoilTexture.SelectedValue Is DBNull.Value Then
        ' Both DBNull and Nothing are excluded, so only a real texture selection is stored.
        If Not combo_SoilTexture.SelectedValue Is Nothing Then
          SaveSetting(ApplicationTitle, Me.Name, "SoilTexture", SoilMate.Data.DataUtil.comboValue(combo_SoilTexture))
        End If
      End If

      SaveSetting(ApplicationTitle, Me.Name, "CropInfo", txtCropInfo.Text)

      ' Stores the samples grid layout that Load restores in Add mode through
      ' RestoreAssociatedProfileSetting.
      SaveAssociatedProfileSetting(grid_Samples)

      ' Runs after the local save has already succeeded; a failure here only shows a message, and
      ' the form still closes with OK.
      Try
        m_labTestPreloggedUtil.LabTestPrelogged.CreateSoilMateWebPO(m_labTestPreloggedUtil.LabTestPrelogged.ID)
      Catch ex As Exception
        MsgBox("Could not connect to the Fieldwise Web services, please try again later.", MsgBoxStyle.Critical, "Save Sample Online")
      End Try

      Me.DialogResult = System.Windows.Forms.DialogResult.OK
      ' Setting DialogResult closes a modal form by itself; a non-modal form needs the explicit
      ' Close.
      If Me.Modal = False Then Me.Close()
    Else
      ' m_lastError carries the reason saveDetail returned False.
      MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
    End If
  End Sub

  ''' <summary>
  ''' Nothing is saved and no default settings are written, so the next Add keeps the previous
  ''' defaults.
  ''' </summary>
  Private Sub button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Cancel.Click
    ' Close form
    ' No save
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    If Me.Modal = False Then Me.Close()
  End Sub

  ''' <summary>
  ''' e.Cancel is not set here, so focus moves on whatever validateDescription finds.
  ''' </summary>
  Private Sub text_Description_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_Description.Validating
    validateDescription()
  End Sub

  Private Sub text_Barcode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_Barcode.Validating
    validateBarcode()
  End Sub

  ''' <summary>
  ''' The dialog is disposed before populateFarmPaddock runs, and DoEvents lets the form repaint the
  ''' area it covered.
  ''' </summary>
  Private Sub button_FarmPaddockSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_FarmPaddockSelect.Click
    ' Pop up a messagebox asking user if they want to alter the farm or paddock location currently selected
    ' Based on the selection another function form will potentially be displayed to allow selection

    Dim selectedExplorer As SoilMate.Data.Explorer = Nothing
    Dim selectedID As Long
    Dim dlgResult As System.Windows.Forms.DialogResult
    Dim treeSelectionForm As New frmTreeSelection
    dlgResult = treeSelectionForm.ShowDialog
    If (dlgResult = System.Windows.Forms.DialogResult.OK) Then
      selectedExplorer = treeSelectionForm.SelectedExplorer
      selectedID = treeSelectionForm.SelectedID
    End If
    treeSelectionForm.Dispose()
    Application.DoEvents()

    ' And, unlike AndAlso, evaluates both sides; this is harmless here because selectedExplorer
    ' was initialised to Nothing.
    If dlgResult = System.Windows.Forms.DialogResult.OK And Not selectedExplorer Is Nothing Then
      ' Update fields from details, etc
      populateFarmPaddock(selectedExplorer, selectedID)
    End If

    ' Runs even when the dialog was cancelled, so the current farm and paddock are always
    ' revalidated.
    validateFarmPaddock()

  End Sub

  ''' <summary>
  ''' Passes the most specific level already chosen (paddock, then farm, then organisation) as the
  ''' parent for the new location, or Nothing if none is set.
  ''' </summary>
  Private Sub button_FarmPaddockAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_FarmPaddockAdd.Click
    ' Pop up add location form

    Dim selectedExplorer As SoilMate.Data.Explorer = Nothing
    Dim selectedID As Long
    Dim dlgResult As System.Windows.Forms.DialogResult
    Dim parentExplorer As SoilMate.Data.Explorer = Nothing
    If Not m_paddock Is Nothing Then
      parentExplorer = m_paddock
    ElseIf Not m_farm Is Nothing Then
      parentExplorer = m_farm
    ElseIf Not m_organisation Is Nothing Then
      parentExplorer = m_organisation
    End If
    Dim locationAddForm As New frmDetailLocationAdd(parentExplorer)
    dlgResult = locationAddForm.ShowDialog
    If (dlgResult = System.Windows.Forms.DialogResult.OK) Then
      selectedExplorer = locationAddForm.SelectedExplorer
      selectedID = locationAddForm.SelectedID
    End If
    locationAddForm.Dispose()
    Application.DoEvents()

    If dlgResult = System.Windows.Forms.DialogResult.OK And Not selectedExplorer Is Nothing Then
      ' Update fields from details, etc
      populateFarmPaddock(selectedExplorer, selectedID)
    End If
  End Sub

	''' <summary>
	''' The dependent farm, paddock and section display is refreshed only when the year is valid.
	''' </summary>
	Private Sub text_GrowingSeasonYear_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrowingSeasonYear.Validating
		If validateGrowingSeasonYear() Then
			displayDetailFarmPaddockPaddockSection()
		End If
	End Sub

	''' <summary>
	''' An invalid combo selection clears m_seasonID before the refresh, so the dependent display
	''' never uses a stale season.
	''' </summary>
	Private Sub combo_GrowingSeasonSeason_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_GrowingSeasonSeason.SelectionChangeCommitted
		If SoilMate.Data.DataUtil.validateCombo(combo_GrowingSeasonSeason, False) Then
			m_seasonID = combo_GrowingSeasonSeason.SelectedValue
		Else
			m_seasonID = Nothing
		End If
		displayDetailFarmPaddockPaddockSection()
	End Sub

	''' <summary>
	''' The chosen list ID is a SeasonYear row, which supplies both the season and the year; the
	''' combo and textbox are then set from them.
	''' </summary>
	Private Sub button_SeasonYearSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SeasonYearSelection.Click
		' Pop-up listSelection form for SeasonYear
		' Allow user to select appropriate SeasonYear from list
		' Update display and set appropriate values accordingly

		Dim seasonYearExplorer As New SoilMate.Data.SeasonYear		' Explorer object for SeasonYear
		Dim listSelectionForm As New frmListSelection(seasonYearExplorer, Nothing, Nothing, False)	' Form for selection

		If listSelectionForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
			' selection changed so update 
			seasonYearExplorer.loadDetail(EditModes.Edit, listSelectionForm.ID)
			m_seasonID = seasonYearExplorer.SeasonID
      m_year = seasonYearExplorer.GrowingYear
			combo_GrowingSeasonSeason.SelectedValue = m_seasonID
      text_GrowingSeasonYear.Text = m_year
    End If
    listSelectionForm.Dispose()
	End Sub

	''' <summary>
	''' The preselected row comes from the current evaluation, else from the system-wide
	''' DefaultEvaluationID setting, else -1 for no preselection.
	''' </summary>
	Private Sub button_EvaluationSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_EvaluationSelect.Click
		' Pop up listSelection form for Evaluation
		' Allow user to select appropriate Evaluation from list
		' Update display and set appropriate values accordingly
		' Copy Location from Evaluation if required

		Dim currentSelection As Long = -1
		Dim listSelectionForm As SoilMate.frmListSelection
		Dim evaluationSelectLongString As String


		If m_evaluation Is Nothing Then
			evaluationSelectLongString = GetSetting(ApplicationTitle, "System", "DefaultEvaluationID", "")
			If m_dataUtil.validateLong(evaluationSelectLongString, False, False) Then
				currentSelection = CLng(evaluationSelectLongString)
			End If
		Else
			currentSelection = m_evaluation.ID
		End If

    ' The third argument is an AdviserEvaluation keyed on AdviserID with the current user's
    ' adviser ID.
    listSelectionForm = New frmListSelection(New SoilMate.Data.Evaluation, currentSelection, New Data.AdviserEvaluation(Data.AdviserEvaluation.KeyCols.AdviserID, g_currentUserAdviserID), False)
		If listSelectionForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
			' selection made so now do something with it

			If m_evaluation Is Nothing Then
				m_evaluation = New SoilMate.Data.Evaluation
			End If
			' A successful load also updates the system-wide default under the "System" section,
			' which other forms can read; a failed load clears the evaluation.
			If m_evaluation.loadDetail(EditModes.Edit, listSelectionForm.ID) Then
				SaveSetting(ApplicationTitle, "System", "DefaultEvaluationID", CStr(listSelectionForm.ID))
			Else
				m_evaluation = Nothing
			End If

			displayDetailEvaluation()

		End If
    listSelectionForm.Dispose()
  End Sub

	''' <summary>
	''' Uses the same preselection order as the evaluation picker, with the DefaultLocationID
	''' setting as the fallback.
	''' </summary>
	Private Sub button_LocationSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Pop up listSelection form for Location
		' Allow user to select appropriate Location from list
		' Update display and set appropriate values accordingly

		Dim currentSelection As Long = -1
		Dim listSelectionForm As SoilMate.frmListSelection
		Dim locationSelectLongString As String

		If m_location Is Nothing Then
			locationSelectLongString = GetSetting(ApplicationTitle, "System", "DefaultLocationID", "")
			If m_dataUtil.validateLong(locationSelectLongString, False, False) Then
				currentSelection = CLng(locationSelectLongString)
			End If
		Else
			currentSelection = m_location.ID
		End If

		listSelectionForm = New frmListSelection(New Data.Location, currentSelection, Nothing, False)
		With listSelectionForm
			If .ShowDialog() = Windows.Forms.DialogResult.OK Then
				' selection made so now do something with it
				If m_location Is Nothing Then
					m_location = New SoilMate.Data.Location
				End If

				If m_location.loadDetail(EditModes.Edit, .ID) Then
					SaveSetting(ApplicationTitle, "System", "DefaultLocationID", CStr(.ID))
				Else
					m_location = Nothing
				End If
			End If

			' The dialog is disposed before the display refresh, and displayDetailLocation runs
			' whether or not a selection was made.
			.Dispose()
			displayDetailLocation()
		End With
  End Sub

	Private Sub combo_LocationSoil_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' convInteger falls back to 0 when the selected value cannot be converted, for example
		' when nothing is selected.
		m_locationSoilID = Data.DataUtil.convInteger(combo_LocationSoil.SelectedValue, 0)
	End Sub

#End Region


#Region "AddButtons"
	Private Sub button_GrainDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GrainDefaults.Click
    ' Each defaults button passes its own Models value, so one populateDefaults routine serves
    ' both crop types.
    populateDefaults(frmDetailLabTestPrelogged2.Models.Grain)
	End Sub

	Private Sub button_CottonDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_CottonDefaults.Click
    populateDefaults(frmDetailLabTestPrelogged2.Models.Cotton)
	End Sub

	''' <summary>
	''' One handler serves both associated profile grids; the sender cast picks the grid that raised
	''' the event.
	''' </summary>
	Private Sub grid_AssociatedProfile_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_GrainAssociatedProfile.AfterEdit, grid_CottonAssociatedProfile.AfterEdit
		showBarcodeMatchRow(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row))
	End Sub

	Private Sub grid_GrainAssociatedProfile_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_GrainAssociatedProfile.BeforeEdit
		setProducts(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
	End Sub

	Private Sub grid_Samples_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_Samples.AfterEdit
    showBarcodeMatchRow(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row))
    ' False marks the samples grid; the surface sample handler passes True for the same call.
    setMainEvaluation(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row), False, e)
    Select Case e.Col
      Case 6 'Seems to only change the Sample Type ID from the Product.
        Dim evalgrid As C1.Win.C1FlexGrid.Row
        evalgrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row)
        resetEvaluationFromSampleType(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), evalgrid)

    End Select
	End Sub
    ''' <summary>
    ''' Reads the row's Product code and takes the first TestType whose Code matches it. If there is
    ''' no match, m_sampleTypeID keeps its previous value, but setProducts still rebuilds the
    ''' product lists.
    ''' </summary>
    Private Sub resetEvaluationFromSampleType(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal myRow As C1.Win.C1FlexGrid.Row)

        Dim t As String = ""
        ' CStr turns an empty (Nothing) cell into an empty string, which no TestType code is
        ' expected to match.
        t = CStr(myRow.Item("Product"))

        Dim tt As Linq.TestType = _
        (From x In _smDB.TestTypes
           Where x.Code = t
           Select x).FirstOrDefault

        If Not tt Is Nothing Then m_sampleTypeID = tt.SampleTypeID
        setProducts(myGrid)

    End Sub

    Private Sub grid_SurfaceSample_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_SurfaceSample.AfterEdit
        showBarcodeMatchRow(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row))
        ' Same flow as the samples grid, but True tells setMainEvaluation that this is the surface
        ' sample grid.
        setMainEvaluation(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row), True, e)
        Select Case e.Col
            Case 6 'Seems to only change the Sample Type ID from the Product.
                Dim evalgrid As C1.Win.C1FlexGrid.Row
                evalgrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row)
                resetEvaluationFromSampleType(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), evalgrid)

        End Select
    End Sub

  ''' <summary>
  ''' Refreshes the product lists before the editor opens, so the dropdown reflects the current
  ''' m_sampleTypeID.
  ''' </summary>
  Private Sub grid_Samples_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_Samples.BeforeEdit
    setProducts(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
  End Sub

  Private Sub grid_SurfaceSample_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_SurfaceSample.BeforeEdit
    setProducts(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
  End Sub

  ''' <summary>
  ''' Both cell-button handlers pass their own grid and the event's row and column, with True as the
  ''' third argument.
  ''' </summary>
  Private Sub grid_Samples_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_Samples.CellButtonClick
    showEvalParamForm(grid_Samples, e, True)
  End Sub

  Private Sub grid_SurfaceSample_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_SurfaceSample.CellButtonClick
    showEvalParamForm(grid_SurfaceSample, e, True)
  End Sub


#End Region

End Class
