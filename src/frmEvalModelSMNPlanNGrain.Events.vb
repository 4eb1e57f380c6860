' Event handlers for a form that edits one evaluation model's inputs, runs the calculation and
' turns the results into a report. Most actions first call saveDetail and continue only when it
' returns True. recalcWithDM then resets the AboveGroundDM values, or sets them from the grid,
' before the model is recalculated or a report is built. The handlers share the recommendation
' objects and m_evaluationModelSMNPlanNGrain. Grid edits, tab clicks and growth-stage changes
' change the OverrideEAGDM flag and recalculate or refresh that model. Field Validating events
' hand off to validate routines that live elsewhere in the class.
Imports SoilMate.Linq
Imports SoilMate.Data


Partial Public Class frmEvalModelSMNPlanNGrain
    Inherits System.Windows.Forms.Form

    Private Sub frmEvalModelSMNPlanNGrain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The caption adds the display text that the reference table Ref_EvalModel holds for this
        ' model's enum value.
        Me.Text = "Evaluation Model: " + m_dataUtil.getRefText("Ref_EvalModel", SoilMate.Recommendation.EvalModels.SoilMate_NPlanNGrain)

        ' The advanced tab is hidden before displayDetail fills the controls.
        TabItem_Advanced.Visible = False
        displayDetail()

    End Sub

    Private Sub button_Close_Click(sender As Object, e As System.EventArgs) Handles button_Close.Click
        ' The form is only closed after a successful save. Setting DialogResult already closes a
        ' form shown with ShowDialog, so Close is called only when the form is shown modelessly.
        If saveDetail(False) Then
            Me.DialogResult = DialogResult.OK
            If Not Me.Modal Then Me.Close()
        Else
            MsgBox("Error updating details" + vbCrLf + _
                "Error: " + m_lastError)
        End If

    End Sub

    Private Sub button_Calculate_Click(sender As Object, e As System.EventArgs) Handles button_Calculate.Click
        If saveDetail(False) Then
            ' Rows.Fixed is the number of header rows, so this selects the first data row, column
            ' 1.
            grdModel.Row = grdModel.Rows.Fixed
            grdModel.Col = 1
            ' Unlike the outputs tab and grid edit handlers, this path does not call
            ' calculateModel on this model itself. It sets the OverrideEAGDM flag after
            ' recalcWithDM to match the checkbox.
            If chkInCropN.Checked Then
                recalcWithDM(True)
                m_evaluationModelSMNPlanNGrain.OverrideEAGDM = True
            Else
                recalcWithDM(False)
                m_evaluationModelSMNPlanNGrain.OverrideEAGDM = False
            End If

            recalcWA()

            displayEvalModelProperties(True)

        End If
    End Sub

    ''' <summary>
    ''' Copies the three target yield text boxes into the WABAcreGrain model of the first scenario
    ''' (item 1) and recalculates it. It does nothing if that scenario's evaluation has no such
    ''' model.
    ''' </summary>
    Private Sub recalcWA()
        Dim evalWABAcreGrain As SoilMate.EvaluationModel.EvaluationModelWABAcreGrain
        Dim localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario

        localRecommendationEvaluationScenario = m_localRecommendationEvaluation.item(1)
        If localRecommendationEvaluationScenario.localRecommendationEvaluation.Evaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_WABAcreGrain) Then
            evalWABAcreGrain = localRecommendationEvaluationScenario.loadEvaluationModel(SoilMate.Recommendation.EvalModels.SoilMate_WABAcreGrain)

            With evalWABAcreGrain
                .TargetYield = text_TargetYield.Text
                .TargetYieldLow = text_TargetYieldLow.Text
                .TargetYieldHigh = text_TargetYieldHigh.Text
            End With

            evalWABAcreGrain.calculateModel()
        End If
    End Sub
    ''' <summary>
    ''' All three AboveGroundDM values are cleared first, so with withDM False they stay Nothing.
    ''' With True, all three get the same number, either the grid value or the earlier saved value,
    ''' and the grid's low and high are read but not applied. Example: saved 2.5 and grid 3.0 gives
    ''' 3.0 for all three; grid 0 or 2.5 gives 2.5. If savedDM is Nothing, the lifted comparison is
    ''' Nothing, If treats it as False, and the Else branch writes Nothing back.
    ''' </summary>
    Private Sub recalcWithDM(ByVal withDM As Boolean)
        grdModel.Row = grdModel.Rows.Fixed
        grdModel.Col = 1

        Dim savedDM As Double?
        Dim storedDM As Double?
        Dim low As Double?
        Dim high As Double?

        ' Read before the reset below so that it can serve as the fallback value.
        savedDM = m_localRecommendationSoilMate.AboveGroundDM

        storedDM = Nothing
        low = Nothing
        high = Nothing

        m_localRecommendation.localRecommendationSoilMate.AboveGroundDM = Nothing
        m_localRecommendation.localRecommendationSoilMate.AboveGroundDMLow = Nothing
        m_localRecommendation.localRecommendationSoilMate.AboveGroundDMHigh = Nothing


        If withDM Then
            ' CDec throws on a non-numeric cell. grdModel_AfterEdit replaces such cells with "0"
            ' after edits.
            storedDM = CDec(grdModel.Item(m_AboveGroundRow, "value"))
            low = CDec(grdModel.Item(m_AboveGroundRow, "low"))
            high = CDec(grdModel.Item(m_AboveGroundRow, "high"))
            If storedDM <> savedDM AndAlso storedDM <> 0 Then
                m_localRecommendation.localRecommendationSoilMate.AboveGroundDM = storedDM
                m_localRecommendation.localRecommendationSoilMate.AboveGroundDMLow = storedDM
                m_localRecommendation.localRecommendationSoilMate.AboveGroundDMHigh = storedDM
            Else
                m_localRecommendation.localRecommendationSoilMate.AboveGroundDM = savedDM
                m_localRecommendation.localRecommendationSoilMate.AboveGroundDMLow = savedDM
                m_localRecommendation.localRecommendationSoilMate.AboveGroundDMHigh = savedDM
            End If
        End If

    End Sub
    ''' <summary>
    ''' saveDetail(True) and recalcWithDM run first, so the report is built from the saved, adjusted
    ''' recommendation. The wait cursor is restored in Finally even when preview fails.
    ''' </summary>
    Private Sub button_Preview_Click(sender As Object, e As System.EventArgs) Handles button_Preview.Click
        If saveDetail(True) Then
            Dim report As rptNPlanNGrain2
            recalcWithDM(chkInCropN.Checked)
            Try
                Me.Cursor = Cursors.WaitCursor
                report = New rptNPlanNGrain2(m_localRecommendationEvaluationCollection, m_scenario)
                printPreview(report, True, True, True)
            Catch ex As Exception
                MsgBox("Error in launchReport: " + ex.Message, , "Project Error")
            Finally
                Me.Cursor = Cursors.Default
                report = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Run(False) renders the report synchronously before its Document is sent to the printer.
    ''' </summary>
    Private Sub button_Print_Click(sender As Object, e As System.EventArgs) Handles button_Print.Click
        If saveDetail(True) Then
            recalcWithDM(chkInCropN.Checked)
            Dim reportNPlan As rptNPlanNGrain2
            Try
                Me.Cursor = Cursors.WaitCursor
                reportNPlan = New rptNPlanNGrain2(m_localRecommendationEvaluationCollection, m_scenario)
                reportNPlan.Run(False)
                reportNPlan.Document.Print(True, False)
            Catch ex As Exception
                MsgBox("Error printing report: " + ex.Message)
            Finally
                reportNPlan = Nothing
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checking in-crop N clears the harvest index text. Both states refresh the nitrogen
    ''' efficiency defaults for the new setting.
    ''' </summary>
    Private Sub chkInCropN_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInCropN.CheckedChanged
        If chkInCropN.Checked Then
            text_HarvestIndex.Text = ""
        End If
        displayNitrogenEfficienciesDefault(chkInCropN.Checked)

    End Sub

    ''' <summary>
    ''' Export does not call saveDetail or recalcWithDM. The report is built from the current
    ''' in-memory collection and scenario.
    ''' </summary>
    Private Sub button_Export_Click(sender As Object, e As System.EventArgs) Handles button_Export.Click
        Dim fileDialog As SaveFileDialog
        Dim saveResult As DialogResult
        Dim filename As String
        fileDialog = New SaveFileDialog
        With fileDialog
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".pdf"
            .Filter = "Portable Document Format|*.pdf"
            .FilterIndex = 1
            ' The start folder is the last export folder stored in the application's saved
            ' settings, or the user's Personal folder when none is stored.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "ReportPath", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate Report Export file selection"
            saveResult = .ShowDialog
            ' FileName is read before Dispose, because the dialog object is not used after that.
            filename = .FileName
            .Dispose()
        End With

        If saveResult = Windows.Forms.DialogResult.OK Then
            ' Pending window messages are processed before the export runs on the UI thread. The
            ' chosen folder is then stored as the default for the next export.
            Application.DoEvents()
            SaveSetting(ApplicationTitle, "System", "ReportPath", IO.Path.GetDirectoryName(filename))
            Dim report As rptNPlanNGrain2
            Dim objPDF As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
            Me.Cursor = Cursors.WaitCursor
            Try

                report = New rptNPlanNGrain2(m_localRecommendationEvaluationCollection, m_scenario)
                report.Run(False)
                ' The PDF exporter is set to PDF version 1.3 before writing the rendered document
                ' to the chosen file.
                objPDF.Version = DataDynamics.ActiveReports.Export.Pdf.PdfVersion.PDF13
                objPDF.Export(report.Document, filename)
            Catch ex As Exception
                MsgBox("Error exporting PDF file: " + ex.Message)

            Finally
                report = Nothing
                objPDF = Nothing

                Me.Cursor = Cursors.Default
            End Try


        End If
    End Sub

    ''' <summary>
    ''' Renders the report to a temporary PDF, passes it to Email.SendEmail under the attachment
    ''' name Report.pdf, and then deletes it. Like export, it does not save or recalculate first.
    ''' </summary>
    Private Sub button_Email_Click(sender As Object, e As System.EventArgs) Handles button_Email.Click
        Dim filename As String
        Dim report As rptNPlanNGrain2

        ' GetTempFileName already returns a full path, so Combine passes it through.
        ' ChangeExtension gives a new .pdf path, and the created .tmp file is then deleted.
        Dim tempName As String = IO.Path.GetTempFileName
        filename = IO.Path.ChangeExtension(IO.Path.Combine(IO.Path.GetTempPath, tempName), ".pdf")
        IO.File.Delete(tempName)
        Dim objPDF As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
        Try
            report = New rptNPlanNGrain2(m_localRecommendationEvaluationCollection, m_scenario)
            report.Run(False)
            objPDF.Version = DataDynamics.ActiveReports.Export.Pdf.PdfVersion.PDF13

            objPDF.Export(report.Document, filename)
            objPDF = Nothing
        Catch ex As Exception
            MsgBox("Error exporting PDF file - " + ex.Message)
            ' Exit Sub skips sending when export fails, but the Finally block below still runs.
            Exit Sub
        Finally
            report = Nothing
            objPDF = Nothing
        End Try

        Try
            Email.SendEmail(filename, "Report.pdf", "", "Report PDF")
        Catch ex As Exception
            MsgBox("Error Sending Email - " + ex.Message)
        End Try

        ' The temporary PDF is deleted even if sending failed. Only IOException is ignored here.
        Try
            IO.File.Delete(filename)
        Catch ex As IO.IOException

        End Try

    End Sub
    ''' <summary>
    ''' The list opens on the current location's ID, or on the stored default ID if that is a valid
    ''' Long, or on -1 if there is neither. The list is limited through AdviserLocation to the
    ''' current adviser.
    ''' </summary>
    Private Sub button_LocationSelect_Click(sender As Object, e As System.EventArgs) Handles button_LocationSelect.Click
        Dim ID As Long = -1
        Dim defaultLocationID As String
        If m_location Is Nothing Then
            defaultLocationID = GetSetting(ApplicationTitle, "System", "DefaultLocationID", "")
            If m_dataUtil.validateLong(defaultLocationID, False, False) Then
                ID = CLng(defaultLocationID)
            End If
        Else
            ID = m_location.ID
        End If
        Dim frmList As New frmListSelection(New SoilMate.Data.Location, ID, New SoilMate.Data.AdviserLocation(SoilMate.Data.AdviserLocation.KeyCols.AdviserID, g_currentUserAdviserID), False)
        With frmList
            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                If m_location Is Nothing Then m_location = New SoilMate.Data.Location
                ' A location that loads is stored as the new default. If loading fails, m_location
                ' becomes Nothing. Cancelling leaves the current location unchanged, and the
                ' location display is refreshed in every case.
                If m_location.loadDetail(SoilMate.Data.EditModes.Edit, CLng(.ID)) Then
                    SaveSetting(ApplicationTitle, "System", "DefaultLocationID", CStr(.ID))
                Else
                    m_location = Nothing
                End If
            End If
            .Dispose()
        End With

        displayDetailLocation()

    End Sub

    Private Sub combo_LocationSoil_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles combo_LocationSoil.SelectionChangeCommitted
        ' The selected value is converted to a nullable integer, so an empty selection gives
        ' Nothing and GetDefaultBulkDensity then does nothing.
        m_locationSoilID = SoilMate.Data.DataUtil.convNullableInteger(combo_LocationSoil.SelectedValue)
        GetDefaultBulkDensity()
    End Sub

    ''' <summary>
    ''' Looks up the selected LocationSoil row through LINQ to SQL and applies its default bulk
    ''' densities. It runs only for a non-null, non-zero ID. AndAlso short-circuits, so a Nothing ID
    ''' yields False rather than Nothing.
    ''' </summary>
    Private Sub GetDefaultBulkDensity()
        Dim valid As Boolean?
        valid = Me.m_locationSoilID IsNot Nothing AndAlso Me.m_locationSoilID <> 0

        If valid Then
            ' Access a single LocationSoil object using Linq
            Dim linqDB = New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
            Dim soilRecord As SoilMate.Linq.LocationSoil
            soilRecord = (From x In linqDB.LocationSoils
                            Where x.LocationSoilID = m_locationSoilID
                            Select x
                           ).FirstOrDefault()
            If soilRecord IsNot Nothing Then

                ' Set variables and text boxes

                m_defaultBulkDensity = soilRecord.DefaultBulkDensity1
                ' DefaultBulkDensity1 goes to the text box. Densities 2 to 4 go to profile grid
                ' rows 1 to 3, each only if that row exists, so a grid with two rows receives only
                ' DefaultBulkDensity2.
                text_BulkDensity.Text = m_defaultBulkDensity
                If grid_AssociatedProfile.Rows.Count > 1 Then
                    grid_AssociatedProfile(1, "BulkDensity") = soilRecord.DefaultBulkDensity2
                End If
                If grid_AssociatedProfile.Rows.Count > 2 Then
                    grid_AssociatedProfile(2, "BulkDensity") = soilRecord.DefaultBulkDensity3
                End If
                If grid_AssociatedProfile.Rows.Count > 3 Then
                    grid_AssociatedProfile(3, "BulkDensity") = soilRecord.DefaultBulkDensity4
                End If


            End If
        End If
    End Sub
    ''' <summary>
    ''' The Validating handlers only call the validate routines and never set e.Cancel themselves,
    ''' so they do not hold focus on the control.
    ''' </summary>
    Private Sub text_SampleDepthFrom_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_SampleDepthFrom.Validating
        validateSampleDepthFrom()
    End Sub

    Private Sub text_SampleDepthTo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_SampleDepthTo.Validating
        validateSampleDepthTo()
    End Sub

    Private Sub text_BulkDensity_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_BulkDensity.Validating
        validateBulkDensity()
    End Sub

    Private Sub text_TargetYield_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_TargetYield.Validating
        validateTargetYield()
    End Sub

    Private Sub text_TargetProtein_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_TargetProtein.Validating
        validateTargetProtein()
    End Sub

    Private Sub text_PUm1ManureRate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_PUm1ManureRate.Validating

        validatePUm1ManureRate()
    End Sub

    Private Sub text_PUm2ManureRate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_PUm2ManureRate.Validating
        validatePUm2ManureRate()
    End Sub

    Private Sub text_PUm3ManureRate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_PUm3ManureRate.Validating
        validatePUm3ManureRate()
    End Sub

    Private Sub text_PUm4ManureRate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_PUm4ManureRate.Validating
        validatePUm4ManureRate()
    End Sub


    ''' <summary>
    ''' Both date pickers call the same validateDates, so the pair is rechecked whenever either one
    ''' is left.
    ''' </summary>
    Private Sub date_SampleDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles date_SampleDate.Validating
        validateDates()
    End Sub

    Private Sub date_HarvestDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles date_HarvestDate.Validating
        validateDates()
    End Sub

    Private Sub chkVariance_CheckedChanged(sender As Object, e As EventArgs) Handles chkVariance.CheckedChanged
        ' sender is late-bound here, so .checked is resolved at run time against the CheckBox.
        ' Enabling the variance box also moves focus into it.
        If sender.checked Then
            text_YieldVariance.Enabled = True
            text_YieldVariance.Focus()
        Else
            text_YieldVariance.Enabled = False
        End If
    End Sub
    Private Sub text_YieldVariance_TextChanged(sender As Object, e As EventArgs) Handles text_YieldVariance.TextChanged
        resetTargetVariance()
    End Sub

    Private Sub text_TargetProtein_TextChanged(sender As Object, e As EventArgs) Handles text_TargetProtein.TextChanged
        ' Numeric or empty protein text is copied into the KRateModel and high protein boxes.
        ' Their own TextChanged handlers also refresh the efficiency defaults, so one edit can
        ' trigger three refreshes. Non-numeric text is not copied.
        If IsNumeric(sender.text) Or sender.text = "" Then
            text_KRateModel.Text = sender.text
            text_TargetProteinHigh.Text = sender.text
        End If
        displayNitrogenEfficienciesDefault(chkInCropN.Checked)
    End Sub

    Private Sub text_KRateModel_TextChanged(sender As System.Object, e As System.EventArgs) Handles text_KRateModel.TextChanged
        displayNitrogenEfficienciesDefault(chkInCropN.Checked)

    End Sub

    Private Sub text_TargetProteinHigh_TextChanged(sender As System.Object, e As System.EventArgs) Handles text_TargetProteinHigh.TextChanged
        displayNitrogenEfficienciesDefault(chkInCropN.Checked)

    End Sub

    ''' <summary>
    ''' Opening the outputs tab reapplies the AboveGroundDM values for the checkbox state, then
    ''' recalculates and redisplays the model, so the outputs match the current inputs.
    ''' </summary>
    Private Sub TabItem_Outputs_Click(sender As Object, e As System.EventArgs) Handles TabItem_Outputs.Click
        If chkInCropN.Checked Then
            recalcWithDM(True)
        Else
            recalcWithDM(False)
        End If
        m_evaluationModelSMNPlanNGrain.calculateModel()
        displayEvalModelProperties(True)

    End Sub

    Private Sub combo_growthStage_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles combo_growthStage.SelectedIndexChanged

        'Lookup NTE standard using Zadocks growth stage

        If chkInCropN.Checked Then
            ' With in-crop N checked, the NTE value comes from the selected growth stage.
            ' Otherwise it comes from the stored override value.
            m_tmpNTE = SoilMate.Data.GrainN.returnNTEFromGrowthStage(combo_growthStage).ToString
        Else
            m_tmpNTE = m_localRecommendationSoilMate.OverrideNTransferEfficiency
        End If


        ' Defaults are refreshed as in-crop even when the checkbox is clear. Any exception from
        ' filling the low and high boxes is ignored.
        displayNitrogenEfficienciesDefault(True)
        Try
            text_OverrideNTransferEfficiencyLow.Text = m_tmpNTE
            text_OverrideNTransferEfficiencyHigh.Text = m_tmpNTE
        Catch ex As Exception

        End Try
        ' A growth-stage change clears OverrideEAGDM before the model refreshes its in-crop N
        ' parameters.
        m_evaluationModelSMNPlanNGrain.OverrideEAGDM = False
        m_evaluationModelSMNPlanNGrain.refreshInCropNParams()
    End Sub

    Private Sub grdModel_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdModel.AfterEdit
        Dim save As Boolean = True

        ' When all three AboveGroundDM cells are numeric, they are copied to the recommendation
        ' with OverrideEAGDM set True, and InCropN and ZaddocksDays are synced from the form.
        ' Otherwise each non-numeric cell is reset to "0" and each numeric one is copied, without
        ' touching the flag. Example: value "x", low 2, high 4 sets the value cell to "0" and
        ' copies only low and high.
        If IsNumeric(grdModel.Item(m_AboveGroundRow, "value")) And _
            IsNumeric(grdModel.Item(m_AboveGroundRow, "low")) And _
            IsNumeric(grdModel.Item(m_AboveGroundRow, "high")) Then
            m_localRecommendationSoilMate.AboveGroundDM = CDec(grdModel.Item(m_AboveGroundRow, "value"))
            m_localRecommendationSoilMate.AboveGroundDMLow = CDec(grdModel.Item(m_AboveGroundRow, "low"))
            m_localRecommendationSoilMate.AboveGroundDMHigh = CDec(grdModel.Item(m_AboveGroundRow, "high"))
            m_evaluationModelSMNPlanNGrain.OverrideEAGDM = True
            m_localRecommendationSoilMate.InCropN = chkInCropN.Checked
            m_localRecommendationSoilMate.ZaddocksDays = combo_growthStage.SelectedItem.Value
        Else

            If IsNumeric(grdModel.Item(m_AboveGroundRow, "value")) = False Then
                grdModel.Item(m_AboveGroundRow, "value") = "0"
            Else
                m_localRecommendationSoilMate.AboveGroundDM = CDec(grdModel.Item(m_AboveGroundRow, "value"))
            End If
            If IsNumeric(grdModel.Item(m_AboveGroundRow, "low")) = False Then
                grdModel.Item(m_AboveGroundRow, "low") = "0"
            Else
                m_localRecommendationSoilMate.AboveGroundDMLow = CDec(grdModel.Item(m_AboveGroundRow, "low"))
            End If
            If IsNumeric(grdModel.Item(m_AboveGroundRow, "high")) = False Then
                grdModel.Item(m_AboveGroundRow, "high") = "0"
            Else
                m_localRecommendationSoilMate.AboveGroundDMHigh = CDec(grdModel.Item(m_AboveGroundRow, "high"))
            End If

        End If

        ' The model is recalculated and redisplayed after every edit, whichever branch ran.
        m_evaluationModelSMNPlanNGrain.calculateModel()
        displayEvalModelProperties(True)


    End Sub
End Class
