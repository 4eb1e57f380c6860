' The form's display side fills its controls from m_localRecommendationSoilMate and m_location,
' and reacts to its buttons, location picker and field validation. On load, displayDetail copies
' the stored recommendation into the controls, filling defaults where values are missing, then
' refreshes the evaluation output. Close, Calculate and Preview call saveDetail first and go on
' only when it succeeds. Preview, Print, PDF export and email each build an rptNPlanNCotton2 from
' m_localRecommendationEvaluationCollection and m_scenario. Print, export and email skip the save,
' so they report the evaluation collection as it currently stands. Choosing a location replaces
' m_location and reloads the location soil combo through displayDetailLocation.
Imports System.IO
Imports SoilMate.Data
Imports SoilMate.EvaluationModels.EvalModelSMNPlanNCotton
Imports C1.Win.C1TrueDBGrid
Imports SoilMate.Recommendation
Imports DataDynamics.ActiveReports.Export.Pdf
Imports C1.Win.C1FlexGrid

Partial Public Class frmEvalModelSMNPlanNCotton
  Inherits System.Windows.Forms.Form

  Public Property hasOverwrite As Boolean
     Get
        Return m_hasOverwrite
     End Get
     Set(value As Boolean)
        m_hasOverwrite = value
     End Set
  End Property
#Region "Form Load"
  ''' <summary>
  ''' The title comes from the reference text for the NPlanNCotton evaluation model, and the
  ''' Advanced tab is hidden on every load. displayDetail then puts the stored recommendation into
  ''' every control.
  ''' </summary>
  Private Sub frmEvalModelSMNPlanNCotton_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
     Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", EvalModels.SoilMate_NPlanNCotton)

     TabItem_Advanced.Visible = False
     displayDetail()
  End Sub
#End Region
#Region "Form Control"
  ''' <summary>
  ''' The form closes only when saveDetail returns True. On failure it stays open and shows
  ''' m_lastError. Close is called only for a non-modal form, because setting DialogResult already
  ''' ends a modal dialog.
  ''' </summary>
  Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Close.Click
     If saveDetail() Then
        Me.DialogResult = Windows.Forms.DialogResult.OK
        If Not Me.Modal Then
           Me.Close()
        End If
     Else
        MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
     End If
  End Sub
  ''' <summary>
  ''' Saving first means displayEvalModelProperties works from the values just saved. When the save
  ''' fails, nothing is recalculated and this handler shows no message.
  ''' </summary>
  Private Sub button_Calculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Calculate.Click
     If saveDetail() Then
        displayEvalModelProperties()
     End If
  End Sub

  ''' <summary>
  ''' The order is save, refresh the evaluation display, then build the report. The preview
  ''' therefore matches what the screen shows after the recalculation.
  ''' </summary>
  Private Sub button_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Preview.Click
     If saveDetail() Then
        displayEvalModelProperties()

        Dim r As rptNPlanNCotton2
        Try
           ' The cursor is reset in Finally, so it returns to normal even when building or
           ' previewing the report throws.
           Me.Cursor = Cursors.WaitCursor
           r = New rptNPlanNCotton2(m_localRecommendationEvaluationCollection, m_scenario)
           printPreview(r, True, True, True)
        Catch ex As Exception
           MsgBox("Error in launchReport: " & ex.Message, MsgBoxStyle.OkOnly, "Project Error")
        Finally
           Me.Cursor = Cursors.Default
           r = Nothing
        End Try
     End If
  End Sub
  ''' <summary>
  ''' Unlike Preview, Print does not save or recalculate first. Run(False) generates the pages
  ''' before they are sent to the printer.
  ''' </summary>
  Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click
     Dim r As rptNPlanNCotton2
     Try
        Me.Cursor = Cursors.WaitCursor
        r = New rptNPlanNCotton2(m_localRecommendationEvaluationCollection, m_scenario)
        r.Run(False)
        r.Document.Print(True, False)  ' Print with printer dialog
     Catch ex As Exception
        MsgBox("Error printing report: " & ex.Message)
     Finally
        r = Nothing
        Me.Cursor = Cursors.Default
     End Try
  End Sub
  ''' <summary>
  ''' The user picks a target file, its folder is remembered under the ReportPath setting, and the
  ''' report is written as a PDF.
  ''' </summary>
  Private Sub button_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Export.Click
     Dim dlgSave As New SaveFileDialog()
     Dim dlgResult As DialogResult
     Dim fileName As String


     With dlgSave
        .AddExtension = True
        .CheckFileExists = False    'when opening
        .OverwritePrompt = True     'when saving
        .CheckPathExists = True
        .DefaultExt = ".pdf"
        .Filter = "Portable Document Format|*.pdf"
        .FilterIndex = 1
        ' When no ReportPath has been saved, the dialog starts in the user's Personal (Documents)
        ' folder.
        .InitialDirectory = GetSetting(ApplicationTitle(), "System", "ReportPath", System.Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        .RestoreDirectory = True
        .ShowHelp = False
        .Title = "SoilMate Report Export file selection"
        dlgResult = .ShowDialog()
        ' FileName and the dialog result are read before Dispose, because both are needed after
        ' the dialog is released.
        fileName = .FileName
        .Dispose()
     End With


     If dlgResult = Windows.Forms.DialogResult.OK Then
        Application.DoEvents() ' allow screen to update thereby releasing the dlg
        ' Only the directory is stored, so the next export opens in the same folder. It is stored
        ' before the export runs, so it is kept even if the export then fails.
        SaveSetting(ApplicationTitle(), "System", "ReportPath", IO.Path.GetDirectoryName(fileName))

        Dim r As rptNPlanNCotton2
        Dim _pdfe As New PdfExport
        Me.Cursor = Cursors.WaitCursor
        Try
           r = New rptNPlanNCotton2(m_localRecommendationEvaluationCollection, m_scenario)
           r.Run(False)
           ' The report is exported as PDF version 1.3.
           _pdfe.Version = PdfVersion.PDF13
           _pdfe.Export(r.Document, fileName)
        Catch ex As Exception
           MsgBox("Error exporting PDF file: " & ex.Message)
        Finally
           r = Nothing
           _pdfe = Nothing
           Me.Cursor = Cursors.Default
        End Try
     End If
  End Sub
  ''' <summary>
  ''' The report is exported to a temporary PDF, the file is handed to Email.SendEmail, and the file
  ''' is then removed. An export failure stops the handler before any email is attempted. A failed
  ''' send is reported, and cleanup still runs.
  ''' </summary>
  Private Sub button_Email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Email.Click
     ' GetTempFileName already returns a full path, so Combine yields it unchanged. Swapping the
     ' extension gives a .pdf name next to the empty .tmp file that the call creates, which is then deleted.
     Dim tempName As String = Path.GetTempFileName()
     Dim reportFileName As String = Path.ChangeExtension(Path.Combine(IO.Path.GetTempPath, tempName), ".pdf")
     File.Delete(tempName)
     Dim r As rptNPlanNCotton2
     Dim _pdfe As New PdfExport
     Try
        r = New rptNPlanNCotton2(m_localRecommendationEvaluationCollection, m_scenario)
        r.Run(False)
        _pdfe.Version = PdfVersion.PDF13
        _pdfe.Export(r.Document, reportFileName)
        _pdfe = Nothing
     Catch ex As Exception
        MsgBox("Error exporting PDF file - " & ex.Message)
        ' Exit Sub inside Catch still runs the Finally block, so the references are released
        ' before returning.
        Exit Sub
     Finally
        r = Nothing
        _pdfe = Nothing
     End Try
     ' now email the file
     Try
        Email.SendEmail(reportFileName, "Report.pdf", "", "Report PDF")
     Catch ex As Exception
        MsgBox("Error Sending Email - " & ex.Message)

     End Try
     ' Only IOException is swallowed here, for example when the file is still locked after
     ' sending. Any other exception type from the delete propagates.
     Try
        File.Delete(reportFileName)
     Catch ex As IOException
     End Try
  End Sub
#End Region 'Form Control
#Region "Location"
  ''' <summary>
  ''' The default selection is the current location's ID. Without one, it is the ID last saved under
  ''' DefaultLocationID, but only if that text parses as a Long; otherwise it is -1. The list is
  ''' limited to the current adviser's locations.
  ''' </summary>
  Private Sub button_LocationSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_LocationSelect.Click

     Dim defaultID As Long = -1
     If m_location Is Nothing Then
        Dim lastID As String = GetSetting(ApplicationTitle, "System", "DefaultLocationID", "")
        If m_dataUtil.validateLong(lastID, False, False) Then
           defaultID = CLng(lastID)
        End If
     Else
        defaultID = m_location.ID
     End If

     Dim dlg As New frmListSelection(New Location, defaultID, New AdviserLocation(AdviserLocation.KeyCols.AdviserID, g_currentUserAdviserID), False)
     With dlg
        If .ShowDialog() <> Windows.Forms.DialogResult.OK Then
           ' No changes
        Else
           ' A Location object is created on demand before loading. If loadDetail fails,
           ' m_location becomes Nothing, so the form never keeps a partly loaded location.
           If m_location Is Nothing Then
              m_location = New Location
           End If

           If m_location.loadDetail(EditModes.Edit, .ID) Then
              ' The default location is remembered only after a successful load.
              SaveSetting(ApplicationTitle, "System", "DefaultLocationID", .ID)
           Else
              m_location = Nothing
           End If
        End If
        .Dispose()

        ' The redraw also runs on cancel. m_locationSoilID is not changed, and
        ' displayDetailLocation passes it as the preselected soil for whatever location is now
        ' held.
        displayDetailLocation()

     End With
  End Sub
#Region "LocationSoil"
  ''' <summary>
  ''' SelectionChangeCommitted fires on user choices, not on programmatic changes. Refilling the
  ''' combo therefore does not overwrite m_locationSoilID.
  ''' </summary>
  Private Sub combo_LocationSoil_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_LocationSoil.SelectionChangeCommitted
     m_locationSoilID = DataUtil.convNullableInteger(combo_LocationSoil.SelectedValue)
  End Sub
  ''' <summary>
  ''' Both the bound data source and any loose items are cleared, and the combo is disabled.
  ''' m_locationSoilID is kept.
  ''' </summary>
  Private Sub displayDetailLocationReset()
     combo_LocationSoil.DataSource = Nothing
     combo_LocationSoil.Items.Clear()
     combo_LocationSoil.Enabled = False
  End Sub
#End Region 'LocationSoil
#End Region 'Location
#Region "Screen Validation"
  ''' <summary>
  ''' None of these Validating handlers sets e.Cancel, so focus can always leave a field. Each
  ''' handler only forwards to its validate method.
  ''' </summary>
  Private Sub text_SampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_SampleDepthFrom.Validating
     validateSampleDepthFrom()
  End Sub
  Private Sub text_SampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_SampleDepthTo.Validating
     validateSampleDepthTo()
  End Sub
  Private Sub text_BulkDensity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_BulkDensity.Validating
     validateBulkDensity()
  End Sub
  Private Sub text_TargetYield_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_TargetYield.Validating
     validateTargetYield()
  End Sub
  Private Sub text_CottonNAppliedPreplant_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_cottonNAppliedPreplant.Validating
     validateCottonNAppliedPreplant()
  End Sub
  ''' <summary>
  ''' The combo boxes are checked on SelectionChangeCommitted rather than on Validating, so the
  ''' check runs as soon as the user picks an item.
  ''' </summary>
  Private Sub combo_CottonCompactionFactor_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_CottonCompactionFactor.SelectionChangeCommitted
     validateCottonCompactionFactor()
  End Sub
  Private Sub combo_CottonCropType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_CottonCropType.SelectionChangeCommitted
     validateCottonCropType()
  End Sub
  Private Sub text_PUm1ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm1ManureRate.Validating
     validatePUm1ManureRate()
  End Sub
  Private Sub text_PUm2ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm2ManureRate.Validating
     validatePUm2ManureRate()
  End Sub
  Private Sub text_PUm3ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm3ManureRate.Validating
     validatePUm3ManureRate()
  End Sub
  Private Sub text_PUm4ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm4ManureRate.Validating
     validatePUm4ManureRate()

  End Sub
  ''' <summary>
  ''' Both date fields share validateDates, so a change to either one rechecks the dates together.
  ''' </summary>
  Private Sub date_SampleDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles date_SampleDate.Validating
     validateDates()
  End Sub
  Private Sub date_HarvestDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles date_HarvestDate.Validating
     validateDates()
  End Sub
#End Region
#Region "Display"
#Region "Load Combo"
  ''' <summary>
  ''' Controls are filled in this order: dates, numeric fields with their defaults, reference
  ''' combos, location, the associated profile grid, paddock history and manure, evaluation output,
  ''' lab results, then the visibility of the evaluation group.
  ''' </summary>
  Private Sub displayDetail()
     TabControl_Main.SelectedTabIndex = 0

     ' A missing sample date shows as today, while missing planting and harvest dates stay empty.
     ' validateDates runs immediately, so the dates are checked as soon as the form opens.
     SetControlDate(date_SampleDate, m_localRecommendationSoilMate.SampleDate, Now.Date)
     SetControlDate(date_PlantingDate, m_localRecommendationSoilMate.PlantingDate, Nothing)
     SetControlDate(date_HarvestDate, m_localRecommendationSoilMate.HarvestDate, Nothing)
     validateDates()


     ' If(value, "") shows an empty box when the nullable field has no value.
     text_SampleDepthFrom.Text = If(m_localRecommendationSoilMate.SampleDepthFrom, "")
     text_SampleDepthTo.Text = If(m_localRecommendationSoilMate.SampleDepthTo, "")
     text_BulkDensity.Text = If(m_localRecommendationSoilMate.BulkDensity, "")
     text_TargetYield.Text = If(m_localRecommendationSoilMate.TargetYield, "")
     text_TargetYieldLow.Text = If(m_localRecommendationSoilMate.TargetYieldLow, "")
     text_TargetYieldHigh.Text = If(m_localRecommendationSoilMate.TargetYieldHigh, "")
     ' The removal factor comes from a per-form registry setting stored under the form's Name.
     ' When that setting is empty, the CROP_REM_FACTOR constant is used.
     If GetSetting(ApplicationTitle, Name, "CotNRemovalFactor", "") <> "" Then
        text_CotNRemovalFactor.Text = GetSetting(ApplicationTitle, Name, "CotNRemovalFactor", "")
     Else
        text_CotNRemovalFactor.Text = CROP_REM_FACTOR
     End If

     ' A stored 0 is shown as a blank box, so zero and missing look the same. For a null value, "=
     ' 0" yields Nothing, which If treats as False, so the Else branch shows "".
     If m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow = 0 Then
        text_OverrideNTransferEfficiencyLow.Text = Nothing
     Else
        text_OverrideNTransferEfficiencyLow.Text = If(m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow, "")
     End If
     If m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh = 0 Then
        text_OverrideNTransferEfficiencyHigh.Text = Nothing
     Else
        text_OverrideNTransferEfficiencyHigh.Text = If(m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh, "")
     End If
     ' A weighting of 0 or a missing weighting is shown as 1. For a null value, "= 0" yields
     ' Nothing, and OrElse then catches the null.
     If m_localRecommendationSoilMate.DepthWeighting = 0 OrElse m_localRecommendationSoilMate.DepthWeighting Is Nothing Then
        text_DepthWeighting.Text = 1
     Else
        text_DepthWeighting.Text = If(m_localRecommendationSoilMate.DepthWeighting, "")
     End If
     ' A blank preplant share defaults to a 100/0 split. Otherwise postplant is 100 minus
     ' preplant, so preplant 70 gives postplant 30. Text that does not convert falls back to 0,
     ' which gives 100.
     If (DataUtil.isBlank(m_localRecommendationSoilMate.CottonNAppliedPreplant)) Then
        text_cottonNAppliedPreplant.Text = "100"
        text_cottonNAppliedPostplant.Text = "0"
     Else
        text_cottonNAppliedPreplant.Text = If(m_localRecommendationSoilMate.CottonNAppliedPreplant, "")
        text_cottonNAppliedPostplant.Text = (100 - DataUtil.convInteger(text_cottonNAppliedPreplant.Text, 0))

     End If
     LoadCombo(combo_CottonCropType, "Ref_CottonCropType", m_localRecommendationSoilMate.CottonCropTypeID)
     LoadCombo(combo_CottonCompactionFactor, "Ref_CottonCompactionFactor", m_localRecommendationSoilMate.CottonCompactionFactorID)
     LoadCombo(combo_RegionClimate, "Ref_Climate", m_localRecommendationSoilMate.ClimateID, "ClimateID")
     LoadCombo(combo_ProductionType, "Ref_Cotton_ProductionType", m_localRecommendationSoilMate.Cotton_ProductionTypeID)
     
     ' The previous crop factors are filtered by production type: type 1 when no factor is stored,
     ' otherwise the stored production type. Any exception is swallowed, which can leave this
     ' combo empty.
     Try
        If m_localRecommendationSoilMate.Cotton_PreviousCrop_FactorID Is Nothing Then
           LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", Nothing, "Cotton_ProductionTypeID", 1, "Cotton_PreviousCrop_FactorID", "Description")
        Else
           LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", m_localRecommendationSoilMate.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", m_localRecommendationSoilMate.Cotton_ProductionTypeID, "Cotton_PreviousCrop_FactorID", "Description")
        End If
     Catch ex As Exception

     End Try

     LoadCombo(combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", m_localRecommendationSoilMate.Cotton_SoilStructure_FactorID)
     LoadCombo(combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", m_localRecommendationSoilMate.Cotton_SoilType_FactorID)
     ' Build-up periods are shown as stored, or blank when missing.
     If m_localRecommendationSoilMate.Cotton_BuildUp_Period_P IsNot Nothing Then
        text_BuildUpPeriod_P.Text = m_localRecommendationSoilMate.Cotton_BuildUp_Period_P
     Else
        text_BuildUpPeriod_P.Text = ""
     End If
     If m_localRecommendationSoilMate.Cotton_BuildUp_Period_K IsNot Nothing Then
        text_BuildUpPeriod_K.Text = m_localRecommendationSoilMate.Cotton_BuildUp_Period_K
     Else
        text_BuildUpPeriod_K.Text = ""
     End If

     displayDetailLocation()
     ' The fixed header rows are kept, and one row is added for each associated sample. With 1
     ' fixed row and 3 samples, the count becomes 4 and rows 1 to 3 are filled. UserData keeps the
     ' sample object on its row.
     Dim i = grid_AssociatedProfile.Rows.Fixed
     grid_AssociatedProfile.Rows.Count = i + m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count
     For Each dr As localRecommendationSoilMateAssociated In m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection
        With grid_AssociatedProfile.Rows(i)
           .UserData = dr
           .Item("BarCode") = dr.Barcode
           .Item("SampleDepthFrom") = dr.SampleDepthFrom
           .Item("SampleDepthTo") = dr.SampleDepthTo
           .Item("BulkDensity") = dr.BulkDensity
           ' Associated samples use the same rule as the main sample: a weighting of 0 or missing
           ' shows as 1.
           If dr.DepthWeighting = 0 OrElse dr.DepthWeighting Is Nothing Then
              .Item("depthWeighting") = 1
           Else
              .Item("depthWeighting") = dr.DepthWeighting
           End If
        End With
        i = i + 1
     Next

     ' Three past paddock crop slots are loaded, plus four manure slots, each with a type, an
     ' application method and a rate.
     LoadCombo(combo_PUm1PastPaddockCropID, "Ref_PastPaddockCrop", m_localRecommendationSoilMate.PUm1PastPaddockCropID)
     LoadCombo(combo_PUm2PastPaddockCropID, "Ref_PastPaddockCrop", m_localRecommendationSoilMate.PUm2PastPaddockCropID)
     LoadCombo(combo_PUm3PastPaddockCropID, "Ref_PastPaddockCrop", m_localRecommendationSoilMate.PUm3PastPaddockCropID)
     LoadCombo(combo_PUm1ManureTypeID, "Ref_ManureType", m_localRecommendationSoilMate.PUm1ManureTypeID)
     LoadCombo(combo_PUm1ManureApplicationID, "Ref_ManureApplication", m_localRecommendationSoilMate.PUm1ManureApplicationID)
     text_PUm1ManureRate.Text = If(m_localRecommendationSoilMate.PUm1ManureRate, "")
     LoadCombo(combo_PUm2ManureTypeID, "Ref_ManureType", m_localRecommendationSoilMate.PUm2ManureTypeID)
     LoadCombo(combo_PUm2ManureApplicationID, "Ref_ManureApplication", m_localRecommendationSoilMate.PUm2ManureApplicationID)
     text_PUm2ManureRate.Text = If(m_localRecommendationSoilMate.PUm2ManureRate, "")
     LoadCombo(combo_PUm3ManureTypeID, "Ref_ManureType", m_localRecommendationSoilMate.PUm3ManureTypeID)
     LoadCombo(combo_PUm3ManureApplicationID, "Ref_ManureApplication", m_localRecommendationSoilMate.PUm3ManureApplicationID)
     text_PUm3ManureRate.Text = If(m_localRecommendationSoilMate.PUm3ManureRate, "")
     LoadCombo(combo_PUm4ManureTypeID, "Ref_ManureType", m_localRecommendationSoilMate.PUm4ManureTypeID)
     LoadCombo(combo_PUm4ManureApplicationID, "Ref_ManureApplication", m_localRecommendationSoilMate.PUm4ManureApplicationID)
     text_PUm4ManureRate.Text = If(m_localRecommendationSoilMate.PUm4ManureRate, "")
     ' ToString uses the current culture, so the decimal separator follows the machine's settings.
     If m_localRecommendationSoilMate.NonTestedOrganicC IsNot Nothing Then
        text_NonTestedOrganicC.Text = m_localRecommendationSoilMate.NonTestedOrganicC.Value.ToString()
     Else
        text_NonTestedOrganicC.Text = ""
     End If
     If m_localRecommendationSoilMate.OverrideNTransferEfficiency IsNot Nothing Then
        text_OverrideNTransferEfficiency.Text = m_localRecommendationSoilMate.OverrideNTransferEfficiency.Value.ToString()
     Else
        text_OverrideNTransferEfficiency.Text = ""
     End If
     ' The soil texture is shown by its description from Ref_SoilTexture. Appending "" turns a
     ' null lookup result into an empty string.
     If m_localRecommendationSoilMate.SoilTextureID IsNot Nothing Then
        text_SoilTexture.Text = m_dataUtil.GetDBField("Ref_SoilTexture", "SoilTextureID", "Description", m_localRecommendationSoilMate.SoilTextureID.Value) & ""
     Else
        text_SoilTexture.Text = ""
     End If
     text_Comments.Text = m_localRecommendationSoilMate.Comments

     ' The evaluation display is refreshed only after all inputs are on screen.
     displayEvalModelProperties()


     m_localRecommendationSoilMate.displayLabResults(grid_LabResults)
     ' The evaluation group is shown only when surfaceSampleOnly returns False.
     If surfaceSampleOnly() = False Then
        group_Evaluation.Visible = True
     Else
        group_Evaluation.Visible = False
     End If


  End Sub
  ''' <summary>
  ''' The combo is filled with rows where WhereCol equals WhereID, sorted ascending, with SelectedID
  ''' preselected. A failure shows a warning with m_dataUtil.lastError and does not throw, so
  ''' callers carry on with whatever the combo holds.
  ''' </summary>
  Private Sub LoadComboPlus(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal WhereCol As String, ByVal WhereID As Long, ByVal ColID As String, ByVal ColDisp As String)
     If Not m_dataUtil.populateCombo(Combo, Table, WhereCol, WhereID, ColID, ColDisp, "", SortSequences.Ascending, SelectedID, False) Then
        MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
     End If
  End Sub
  ''' <summary>
  ''' With no location, the name is blanked and the soil combo is cleared and disabled. Otherwise
  ''' that location's soils are loaded, with m_locationSoilID preselected after conversion to a
  ''' database null when empty, and the combo is enabled only if loading succeeds.
  ''' </summary>
  Private Sub displayDetailLocation()
     If m_location Is Nothing Then
        text_Location.Text = ""
        displayDetailLocationReset()
     Else
        text_Location.Text = m_location.LocationName
        If m_dataUtil.populateCombo(combo_LocationSoil, "LocationSoil", _
                                   "LocationID", m_location.ID, _
                                   "LocationSoilID", "SoilName", "", _
                                   SortSequences.Ascending, DataUtil.NullableIntToNull(m_locationSoilID), False) Then
           combo_LocationSoil.Enabled = True
        Else
           MessageBox.Show("Error: loading combo '" & combo_LocationSoil.Name & "' for Table 'PaddockSection'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
           displayDetailLocationReset()
        End If
     End If
  End Sub
#End Region
  ''' <summary>
  ''' Numeric text greater than zero comes back unchanged, for example "2.5" stays "2.5". Blank,
  ''' non-numeric, zero or negative input gives "0", so "-1" and "abc" both return "0".
  ''' </summary>
  Private Function displayZeroForNonZero(ByVal myVal As String) As String
     'takes a double or integer and returns "0" if blank, non numeric or 0.00 (l2 decimal places)
     'various lime rates may have values with 0 in 1st 2 preceding decimals
     '".002" will be converted to 0 for display only

     Dim ret As String = "0"
     If IsNumeric(myVal) Then
        If CDbl(myVal) > 0 Then
           'display same as input, no rounding
           ret = myVal
        End If
     End If
     Return ret
  End Function
  ''' <summary>
  ''' Null or negative values give an empty string, while zero and positive values give their text
  ''' form. For example, 0 gives "0" and -0.5 gives "".
  ''' </summary>
  Private Function displayBlankForNonZero(ByVal myVal As Nullable(Of Decimal)) As String
     'takes a double or integer and returns blank if blank, non numeric or negative
     Dim ret As String = ""
     If myVal IsNot Nothing Then
        If IsNumeric(myVal) Then
           If Convert.ToDouble(myVal) >= 0.0 Then
              'display same as input, no rounding
              ret = myVal
           End If
        End If
     End If
     Return ret
  End Function
  ''' <summary>
  ''' Numeric input is clamped at zero and rounded to two decimals, so "-3" gives 0 and "1.236"
  ''' gives 1.24, both as Double. Non-numeric input is returned as it came in.
  ''' </summary>
  Private Function getMaxVal(ByVal myVal) As Object
     Dim ret As Object = Nothing
     If IsNumeric(myVal) Then
        ret = Math.Round(Math.Max(0, CDbl(myVal)), 2)
     Else
        ret = myVal 'return the original value
     End If
     Return ret
  End Function
#End Region
End Class
