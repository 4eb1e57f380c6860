' Handles report setup and several editing events for the recommendation detail form. Picking a
' report type in combo_ReportType sets m_reportTypeItem. loadReportParameters then rebuilds the
' parameter tree from that type, adding extra entries when certain evaluation models are present.
' checkPrintParameters validates the selections and may collect report title text through a
' dialog, and getRecomendationReport builds the ActiveReports report that matches
' m_reportTypeItem. Changing either cycle combo refreshes the analyte, nutrient and fertilizer
' displays together, and the comment editors copy their RTF into the first slot of the comment
' arrays.
Imports System
Imports C1.C1Excel
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

Partial Public Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

    Private Enum HideGroup
        NitrateN = 216
    End Enum
    ''' <summary>
    ''' Members take the default values 0 to 5, so LastRow equals the number of summary rows listed
    ''' before it.
    ''' </summary>
    Private Enum RecommendationSummary
        Paddock_Section
        Area
        Target_Production
        Crop
        Growing_Season
        LastRow
    End Enum

    Public Delegate Sub delegateLoadEvalModel(ByVal evalModel As Recommendation.EvalModels)


    Private Function checkPrintParameters() As Boolean
        With ctlReportParameters.ReportParameters

            ' The text is lowercased before comparing, so any casing of the two NPlan report names
            ' skips the selection check.
            If (combo_ReportType.Text.ToLower = "cotnplan") Or (combo_ReportType.Text.ToLower = "grainnplan") Then
                'No options to be checked
            Else
                ' Rejects only when the title, analysis results, recommendation and recommendation
                ' comments are all unselected; selecting any one of them passes.
                If Not .ReportParameter_ReportTitle.Selected And Not .ReportParameter_AnalysisResults.Selected And Not .ReportParameter_Recommendation.Selected And Not .ReportParameter_RecommendationComments.Selected Then
                    MsgBox("You must select either " & .ReportParameter_AnalysisResults.Caption & " or " & .ReportParameter_Recommendation.Caption & " or " & .ReportParameter_RecommendationComments.Caption & " in the report decision tree.", vbOKOnly, "Report Error")
                    Return False
                End If
            End If

            ' The SoilMate title parameter may be absent from the list, so its Selected flag is
            ' read only after Contains confirms it is present.
            If ctlReportParameters.ReportParameters.Parameters.Contains(.ReportParameter_SoilMateTitle) Then
                If .ReportParameter_SoilMateTitle.Selected Then
                    Dim section As Data.PaddockSection
                    ' Takes the first evaluation's paddock section, which requires the evaluation
                    ' collection to hold at least one item.
                    section = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection

                    ' Walks up the hierarchy from zone to paddock to farm to organisation, loading
                    ' each level from the ID read off the previous one, so the title dialog
                    ' receives the owning organisation and farm.
                    Dim zone As New Data.ManagementZone
                    zone.loadDetail(Data.EditModes.Edit, section.ManagementZoneID)
                    Dim pad As New Data.Paddock
                    pad.loadDetail(Data.EditModes.Edit, CLng(zone.PaddockID))
                    Dim jobFarm As New Data.Farm
                    jobFarm.loadDetail(Data.EditModes.Edit, pad.FarmID)
                    Dim jobOrg As New Data.Organisation
                    jobOrg.loadDetail(Data.EditModes.Edit, jobFarm.OrganisationID)

                    Dim projectTitle As New frmDetailReportTitle(m_localRecommendation, jobOrg, jobFarm)
                    ' On OK the four title strings are copied onto m_localRecommendation; on any
                    ' other result the caller gets False. The dialog is disposed on both branches
                    ' only after its values are read.
                    If projectTitle.ShowDialog = Windows.Forms.DialogResult.OK Then
                        m_localRecommendation.ReportTitle = projectTitle.ReportTitle
                        m_localRecommendation.ReportSubTitle1 = projectTitle.ReportSubTitle1
                        m_localRecommendation.ReportSubTitle2 = projectTitle.ReportSubTitle2
                        m_localRecommendation.ReportSubTitle3 = projectTitle.ReportSubTitle3
                        projectTitle.Dispose()
                    Else
                        projectTitle.Dispose()
                        Return False
                    End If

                End If
            End If

        End With
        ' Reached when every applicable check passed or none applied.
        Return True
    End Function


    ''' <summary>
    ''' Returns Nothing after showing an error for any report type not listed here, so callers must
    ''' test the result before using it.
    ''' </summary>
    Private Function getRecomendationReport() As DataDynamics.ActiveReports.ActiveReport3
        Select Case m_reportTypeItem.Value
            Case Recommendation.ReportTypes.Short
                Return New rptRecommendShort(m_localRecommendation, ctlReportParameters.ReportParameters)

            Case Recommendation.ReportTypes.Full
                ' Only the full report receives the tissue flag.
                Return New rptRecommend(m_localRecommendation, ctlReportParameters.ReportParameters, m_isTissue)
            Case Recommendation.ReportTypes.HortiPlantTissue
                Return New rptRecommendPTA(m_localRecommendation, ctlReportParameters.ReportParameters, "Interpreted Report")
            Case Recommendation.ReportTypes.QuickPTA
                Return New rptHortiQuick(m_localRecommendation, ctlReportParameters.ReportParameters, False)
            Case Recommendation.ReportTypes.Sugarcane
                Return New rptSugar(m_localRecommendation, ctlReportParameters.ReportParameters)
            Case Recommendation.ReportTypes.CotNPlan
                ' Both NPlan cases first update the matching evaluation model, then build the
                ' report from the evaluation collection instead of the whole recommendation.
                Call updateEvalModel(Recommendation.EvalModels.SoilMate_NPlanNCotton, Nothing)
                Return New rptNPlanNCotton2(m_localRecommendation.localRecommendationEvaluationCollection, 1)
            Case Recommendation.ReportTypes.GrainNPlan
                Call updateEvalModel(Recommendation.EvalModels.SoilMate_NPlanNGrain, Nothing)
                Return New rptNPlanNGrain2(m_localRecommendation.localRecommendationEvaluationCollection, 1)
            Case Else : MessageBox.Show("Invalid Report Type (" & m_reportTypeItem.Value.ToString & ") - not handled", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
        Return Nothing
    End Function

    Private Sub btnOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptions.Click

        ' Opens the options dialog on its printing page modally and disposes it once it closes.
        Dim options As New frmOptions(frmOptions.Options.Printing)
        options.ShowDialog()
        options.Dispose()

        options = Nothing
    End Sub

    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' Passing False as the third argument loads the built-in defaults, while the user-default
        ' button passes True; both then redraw the tree.
        ctlReportParameters.ReportParameters.LoadParamters(True, m_isTissue, False)
        ctlReportParameters.displayParameters()
    End Sub
    Private Sub Button_UserDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_UserDefault.Click
        ' Syncs the control's report type first, so the user defaults load for the report
        ' currently selected.
        ctlReportParameters.ReportTypes = m_reportTypeItem.Value
        ctlReportParameters.ReportParameters.LoadParamters(True, m_isTissue, True)
        ctlReportParameters.displayParameters()
    End Sub

    Private Sub button_SaveUserDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_SaveUserDefault.Click
        ctlReportParameters.SaveSettings(True)
    End Sub


    Private Sub combo_ReportType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_ReportType.Click
        ' SelectedItem can be Nothing when the combo has no selection, and the guard skips all
        ' work in that case.
        Dim reprtType As Recommendation.ReportTypeItem = combo_ReportType.SelectedItem
        If reprtType IsNot Nothing Then
            ' The choice is written to the registry through SaveSetting before the change test, so
            ' clicking the same item still saves it.
            SaveSetting(ApplicationTitle, "Recommendation", "ReportType", combo_ReportType.SelectedItem.text)
            ' Compares by reference with Is, so parameters reload only when a different item
            ' object is selected.
            If m_reportTypeItem Is reprtType Then
                'Nothing changed
            Else
                m_reportTypeItem = reprtType
                loadReportParameters()
            End If
        End If

    End Sub

    Private Sub loadReportParameters()

        ' Order matters here: the type is assigned, the base list is loaded, the model-specific
        ' entries are appended, and only then does displayParameters draw the result.
        ctlReportParameters.ReportTypes = m_reportTypeItem.Value
        ctlReportParameters.ReportParameters.LoadParamters(False, m_isTissue, False)
        ' The WA grain model adds two entries, with the combined NPKS entry placed one level down.
        If hasEval(Recommendation.EvalModels.SoilMate_WABAcreGrain) Then
            Dim parameter As New Recommendation.ReportParameter("WABAcreGrain", "WA PKS", True, True, True)
            ctlReportParameters.ReportParameters.Parameters.Add(parameter)

            Dim parameter2 As New Recommendation.ReportParameter("WANPKS", "Combined Grain NPKS", True, True, True)
            parameter2.Level = 1
            ctlReportParameters.ReportParameters.Parameters.Add(parameter2)

        End If
        If hasEval(Recommendation.EvalModels.SoilMate_WABAcrePasture) Then
            Dim parameter As New Recommendation.ReportParameter("WABAcrePasture", "WA Broadacre Pasture", True, True, True)
            parameter.Level = 1
            ctlReportParameters.ReportParameters.Parameters.Add(parameter)
        End If

        ' GrainN and CotN are mutually exclusive: if both models are present, only GrainN is
        ' added.
        If hasEval(Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
            Dim parameter As New Recommendation.ReportParameter("GrainN", "GrainN", True, True, True)
            parameter.Level = 1
            ctlReportParameters.ReportParameters.Parameters.Add(parameter)
        ElseIf hasEval(Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
            Dim parameter As New Recommendation.ReportParameter("CotN", "CotN", True, True, True)
            parameter.Level = 1
            ctlReportParameters.ReportParameters.Parameters.Add(parameter)
        End If
        ctlReportParameters.displayParameters()

    End Sub

    ''' <summary>
    ''' Both cycle combos trigger the same three refreshes in the same order.
    ''' </summary>
    Private Sub combo_cycle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_cycle.SelectedIndexChanged
        displayEvaluationAnalytes()
        displayRecommendationNutrient()
        displayRecommendationFertilizer()
    End Sub

    Private Sub cboiCropCycle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboiCropCycle.SelectedIndexChanged
        displayEvaluationAnalytes()
        displayRecommendationNutrient()
        displayRecommendationFertilizer()
    End Sub

    ''' <summary>
    ''' Copying runs only when the box becomes checked; unchecking it leaves already copied products
    ''' in place.
    ''' </summary>
    Private Sub chkiCopyProduct_CheckedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles chkiCopyProduct.CheckedChanged
        If chkiCopyProduct.Checked Then
            CopyProducts()
        End If
    End Sub

    Private Sub rtfEvaluationComments_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfEvaluationComments.Leave
        Try
            ' Stores the RTF in slot 0 only, and any exception is discarded so losing focus never
            ' raises an error.
            m_evaluationComments(0) = rtfEvaluationComments.rtf
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rtfRecommendationComments_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfRecommendationComments.Leave
        Try
            m_recommendationComments(0) = rtfRecommendationComments.rtf
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Also saved on every keystroke, so the Leave handler writes the same value again.
    ''' </summary>
    Private Sub rtfEvaluationComments_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfEvaluationComments.TextChanged
        Try
            m_evaluationComments(0) = rtfEvaluationComments.rtf
        Catch ex As Exception

        End Try
    End Sub


    Private Sub explorerBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles explorerBar.Click

    End Sub

    Private Sub chkiCopyProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkiCopyProduct.Click

    End Sub

    Private Sub cboiCropCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboiCropCycle.Click

    End Sub

    ''' <summary>
    ''' Mirrors the evaluation comments handler, keeping slot 0 current while typing.
    ''' </summary>
    Private Sub rtfRecommendationComments_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfRecommendationComments.TextChanged
        Try
            m_recommendationComments(0) = rtfRecommendationComments.rtf
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmDetailRecommendation_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Recomputed on every resize as a third of the form height, for example 601 / 3 = 200.33,
        ' which CInt rounds to 200.
        grdEvaluationAnalyte.Height = CInt(Me.Height / 3)
    End Sub
End Class
