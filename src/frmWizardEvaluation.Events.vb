' Event handlers for an evaluation wizard form that builds a recommendation from a shared working
' recommendation, m_localRecommendation, whose evaluation collection every grid and dialog here
' reads and edits in place. Grid edits and cell buttons change evaluations, scenarios, paddock
' sections and lab tests, and some of them write straight to the data store. A cascading paddock,
' management zone and paddock section chain picks an extra non-tested area, kept in three fields
' that displayOtherDetails keeps consistent. saveEvaluation passes all of this to
' Recommendation.Generate and maps its two-phase progress events onto a single progress bar.
Imports SoilMate.Extensions
Imports C1.Win.C1FlexGrid
Imports System.Linq.Expressions
Imports C1.Win.C1List
Imports System.ComponentModel
Imports SoilMate.Recommendation
Imports System.Linq

Partial Public Class frmWizardEvaluation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs generation synchronously on the UI thread; the progress bar is reset to a 0 to 100
    ''' range so the Progress handler's mapped values always fit.
    ''' </summary>
    Private Sub saveEvaluation()

        pbrGeneration.Minimum = 0
        pbrGeneration.Maximum = 100
        pbrGeneration.Value = 0

        ' Because the Progress handler is bound with Handles, assigning this field attaches it to
        ' the new generator, and setting the field to Nothing afterwards detaches it again.
        m_generate = New Recommendation.Generate(m_localRecommendation)

        ' Passes the scenario count together with all three suffix and target yield boxes; the
        ' count tells which of the three entries apply. m_otherPaddockSection may be Nothing when
        ' no extra section was picked.
        m_generate.GenerateAndSave(False, _
                                    txtRecommendationName.Text, _
                                    "", _
                                    getScenarioCount(), _
                                    New String() {txtScenariosSuffix1.Text, txtScenariosSuffix2.Text, txtScenariosSuffix3.Text}, _
                                    m_labTestGroup, _
                                    chkOtherNonTested.Checked, _
                                    m_otherPaddockSection, _
                                    New Object() {txtOtherTargetYield1.Text, txtOtherTargetYield2.Text, txtOtherTargetYield3.Text}, _
                                    Nothing, _
                                    Nothing)

        m_generate = Nothing

    End Sub

    ''' <summary>
    ''' Splits the bar into two halves: each phase reports 0 to 100 and is halved, and phase 2 is
    ''' shifted up by 50. For example, Percent 40 in phase 1 shows 20 and in phase 2 shows 70. Any
    ''' phase other than 2 uses the lower half.
    ''' </summary>
    Private Sub m_generate_Progress(ByVal Percent As Double, ByVal Phase As Integer) Handles m_generate.Progress

        Dim dblPercent As Double
        dblPercent = Percent / 2
        If Phase = 2 Then dblPercent = dblPercent + 50

        pbrGeneration.Value = CInt(dblPercent)
        ' Forces a repaint, because generation blocks the message loop while these events fire.
        pbrGeneration.Update()

    End Sub

    ''' <summary>
    ''' Exposes the working recommendation so the caller can read the evaluations edited on this
    ''' form.
    ''' </summary>
    Public ReadOnly Property localRecommendation() As Recommendation.localRecommendation
        Get
            Return m_localRecommendation
        End Get
    End Property

    Private Sub cmdOtherPaddockSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOtherPaddockSelect.Click

        OtherPaddockSelect()

    End Sub

    Private Sub cmdOtherManagementZoneSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOtherManagementZoneSelect.Click

        OtherManagementZoneSelect()

    End Sub

    Private Sub cmdOtherPaddockSectionSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOtherPaddockSectionSelect.Click

        OtherPaddockSectionSelect()

    End Sub

    ''' <summary>
    ''' When no paddock is chosen yet, the list starts from the farm of the first evaluation, so the
    ''' evaluation collection must not be empty. Otherwise the current paddock object is reused, and
    ''' a new choice is loaded into that same object.
    ''' </summary>
    Private Sub OtherPaddockSelect()

        Dim dlg_Result As DialogResult
        Dim pPaddock As Data.Paddock = Nothing

        If m_otherPaddock Is Nothing Then

            Dim mgtzone As New Data.ManagementZone
            ' Loads the management zone using the ID of the first evaluation's paddock section,
            ' then the zone's PaddockID is used to find the paddock and its farm.
            mgtzone.loadDetail(Data.EditModes.Edit, m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.ID)

            pPaddock = New Data.Paddock
            pPaddock.loadDetail(Data.EditModes.Edit, mgtzone.PaddockID)

            ' Replaces the loaded paddock with one built from the FarmID key column, and
            ' frmListSelection uses it as the list source.
            pPaddock = New Data.Paddock(Data.Paddock.KeyCols.FarmID, pPaddock.FarmID)

        Else
            pPaddock = m_otherPaddock
        End If

        dlg_Result = otherList(pPaddock)

        ' Abort means the chosen record failed to load, so the selection is dropped. Cancel, which
        ' includes picking the same record again, keeps the current selection.
        If dlg_Result = DialogResult.Abort Then
            m_otherPaddock = Nothing
        ElseIf dlg_Result = DialogResult.OK Then
            m_otherPaddock = pPaddock
        End If

        ' displayOtherDetails also clears the zone and section when the paddock has been cleared.
        displayOtherDetails()

    End Sub

    ''' <summary>
    ''' Follows the chain upward: without a paddock, the paddock picker is shown first, and if the
    ''' user still picks none the method stops without showing the zone list.
    ''' </summary>
    Private Sub OtherManagementZoneSelect()

        Dim dlg_Result As DialogResult
        Dim pMgtZone As Data.ManagementZone = Nothing

        If m_otherManagementZone Is Nothing Then
            If m_otherPaddock Is Nothing Then OtherPaddockSelect()
            If m_otherPaddock Is Nothing Then Return

            ' The zone list is keyed on the season year and the chosen paddock, so
            ' m_otherSeasonYear must already be set.
            pMgtZone = New Data.ManagementZone(Data.ManagementZone.KeyCols.SeasonYearID_PaddockID, m_otherSeasonYear.ID, m_otherPaddock.ID)

        Else
            pMgtZone = m_otherManagementZone
        End If

        dlg_Result = otherList(pMgtZone)

        If dlg_Result = DialogResult.Abort Then
            m_otherManagementZone = Nothing
        ElseIf dlg_Result = DialogResult.OK Then
            m_otherManagementZone = pMgtZone
        End If

        displayOtherDetails()

    End Sub

    ''' <summary>
    ''' Same cascade one level down: a missing management zone is selected first, which may in turn
    ''' prompt for the paddock.
    ''' </summary>
    Private Sub OtherPaddockSectionSelect()

        Dim dlg_Result As DialogResult
        Dim pPaddockSection As Data.PaddockSection = Nothing

        If m_otherPaddockSection Is Nothing Then
            If m_otherManagementZone Is Nothing Then OtherManagementZoneSelect()
            If m_otherManagementZone Is Nothing Then Return

            pPaddockSection = New Data.PaddockSection(Data.PaddockSection.KeyCols.ManagementZoneID, m_otherManagementZone.ID)
        Else
            pPaddockSection = m_otherPaddockSection
        End If

        dlg_Result = otherList(pPaddockSection)

        If dlg_Result = DialogResult.Abort Then
            m_otherPaddockSection = Nothing
        ElseIf dlg_Result = DialogResult.OK Then
            m_otherPaddockSection = pPaddockSection
        End If

        displayOtherDetails()

    End Sub

    ''' <summary>
    ''' Shows a list selection for the given explorer and loads the chosen record into that same
    ''' object. It returns OK only when a different record was loaded, Cancel when the dialog was
    ''' cancelled or the same ID was picked again, and Abort when loading failed.
    ''' </summary>
    Private Function otherList(ByVal explorer As Data.Explorer) As DialogResult

        Dim dlg_Result = DialogResult.Cancel

        Dim pID As Long

        ' The starting ID is captured before the dialog, because a successful loadDetail would
        ' change explorer.ID.
        pID = explorer.ID

        Dim dlgList As New frmListSelection(explorer, explorer.ID, Nothing, False)
        dlg_Result = dlgList.ShowDialog()

        If dlg_Result = DialogResult.OK Then

            ' Picking the current record counts as no change, so callers leave their field
            ' untouched.
            If dlgList.ID = pID Then
                dlg_Result = DialogResult.Cancel
            Else
                If explorer.loadDetail(Data.EditModes.Edit, dlgList.ID) Then
                Else
                    MsgBox("Error loading return ID (" & dlgList.ID & ") for " & explorer.NodeName & _
                            " - " & explorer.LastError)
                    dlg_Result = DialogResult.Abort
                End If
            End If
        End If

        ' The dialog is disposed on every path after its ID has been read.
        dlgList.Dispose()
        Return dlg_Result

    End Function

    ''' <summary>
    ''' Refreshes the extra-area text boxes and enforces the cascade: no paddock clears the zone and
    ''' section, and no zone clears the section. So a section is only kept while its whole chain is
    ''' set.
    ''' </summary>
    Private Sub displayOtherDetails()

        If m_otherPaddock Is Nothing Then
            Me.txtOtherPaddock.Text = ""
            Me.txtPaddockArea.Text = ""
            m_otherManagementZone = Nothing
            m_otherPaddockSection = Nothing
        Else
            Me.txtOtherPaddock.Text = m_otherPaddock.PaddockName
            Me.txtPaddockArea.Text = m_otherPaddock.Area & ""
        End If

        If m_otherManagementZone Is Nothing Then
            Me.txtOtherManagementZone.Text = ""
            m_otherPaddockSection = Nothing
        Else
            Me.txtOtherManagementZone.Text = m_otherManagementZone.ManagementZoneName
        End If

        ' The total adds every evaluation's paddock section area and, only when the non-tested box
        ' is checked, the extra section's area. For example, sections of 10 and 5.5 plus a checked
        ' extra section of 4 show 19.5.
        Dim dblArea As Double = 0
        If m_otherPaddockSection Is Nothing Then
            Me.txtOtherPaddockSection.Text = ""
            Me.txtNonTestedArea.Text = ""
            Me.txtNonTestedCrop.Text = ""
        Else
            Me.txtOtherPaddockSection.Text = m_otherPaddockSection.PaddockSectionName
            Me.txtNonTestedArea.Text = m_otherPaddockSection.Area & ""
            Me.txtNonTestedCrop.Text = m_dataUtil.getRefText("Ref_Crop", m_otherPaddockSection.CropID)

            If chkOtherNonTested.Checked Then
                Try
                    ' Areas that cannot be added, such as a DBNull Area, throw here and are
                    ' skipped, so they add nothing to the total.
                    dblArea += m_otherPaddockSection.Area
                Catch ex As Exception

                End Try
            End If
        End If

        For Each recEvaluation As localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            Try
                dblArea += recEvaluation.PaddockSection.Area
            Catch ex As Exception

            End Try
        Next

        ' The Double is converted to text implicitly.
        Me.txtPaddockSectionTotal.Text = dblArea

    End Sub

    Private Sub grdLabTests_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdLabTests.CellButtonClick

        ' Grid row 0 is the header, so row e.Row maps to evaluation index e.Row - 1; the grid is
        ' refreshed only when gridButtonClick reports a change.
        If gridButtonClick(e.Row - 1, grdLabTests.Cols(e.Col).Name) Then showLabTestResults()

    End Sub

    Private Sub grdEvaluationTables_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEvaluationTables.CellButtonClick
        If gridButtonClick(e.Row - 1, grdEvaluationTables.Cols(e.Col).Name) Then showEvaluationTables()
    End Sub

    Private Sub grdTargetYields_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTargetYields.CellButtonClick
        If gridButtonClick(e.Row - 1, grdTargetYields.Cols(e.Col).Name) Then showTargetYields()
    End Sub

    ''' <summary>
    ''' Validates target yield grid edits per column and writes them through. Setting e.Cancel keeps
    ''' the editor open with the rejected text; an error on save only shows a message and does not
    ''' cancel the edit.
    ''' </summary>
    Private Sub grdTargetYields_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdTargetYields.ValidateEdit

        Dim colName As String = Me.grdTargetYields.Cols(e.Col).Name
        Select Case colName
            Case "Area"
                Dim localPaddockSection As Data.PaddockSection
                localPaddockSection = m_localRecommendation.localRecommendationEvaluationCollection(e.Row - 1).PaddockSection

                Dim txt As String = Me.grdTargetYields.Editor.Text
                Dim dblArea As Object = DBNull.Value
                ' An empty entry or zero is stored as DBNull, which clears the area; a negative or
                ' non-numeric entry is rejected.
                If txt.Trim.Length > 0 Then
                    Try
                        dblArea = CDbl(txt)
                        If dblArea = 0 Then
                            dblArea = DBNull.Value
                        ElseIf dblArea < 0 Then
                            MsgBox("Area must be positive", vbOKOnly)
                            e.Cancel = True
                            Return
                        End If

                    Catch
                        MsgBox("Invalid Area entered", vbOKOnly)
                        e.Cancel = True
                        Return
                    End Try
                End If

                ' The section is reloaded from the store before Area is set, so the update saves
                ' the current record with only its area changed.
                localPaddockSection.loadDetail(Data.EditModes.Edit, localPaddockSection.ID)
                localPaddockSection.Area = dblArea
                If Not localPaddockSection.updateDetail(Nothing) Then
                    MsgBox("Error updating Paddock Section area - " & localPaddockSection.LastError, MsgBoxStyle.Exclamation)
                End If

            Case "CropVariety"
                Dim strCropVariety As String = Me.grdTargetYields.Editor.Text

                Dim recEvaluation As localRecommendationEvaluation
                recEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(e.Row - 1)
                ' The variety is copied into all three scenarios, whatever the current scenario
                ' count.
                For scenario As Integer = 1 To 3
                    recEvaluation(scenario).cropVariety = strCropVariety
                Next

            Case "GravelPercent"

                Dim localLabTest As Data.LabTest
                localLabTest = m_localRecommendation.localRecommendationEvaluationCollection(e.Row - 1).LabTest

                Dim txt As String = Me.grdTargetYields.Editor.Text
                Dim dblGravelPercent As Object = DBNull.Value
                ' Empty clears the gravel value; otherwise 0 to 100 inclusive is accepted, and 100
                ' itself passes.
                If txt.Trim.Length > 0 Then
                    Try
                        dblGravelPercent = CDbl(txt)
                        If dblGravelPercent < 0 Then
                            MsgBox("Gravel (%) must be positive", vbOKOnly)
                            e.Cancel = True
                            Return
                        ElseIf dblGravelPercent > 100 Then
                            MsgBox("Gravel (%) must be less than 100%", vbOKOnly)
                            e.Cancel = True
                            Return
                        End If

                    Catch
                        MsgBox("Invalid Gravel (%) entered", vbOKOnly)
                        e.Cancel = True
                        Return
                    End Try
                End If

                ' The lab test is reloaded first, and only its soil sub-record is updated.
                localLabTest.loadDetail(Data.EditModes.Edit, localLabTest.ID)
                localLabTest.labTestRALTEVIASoil.GravelPercent = dblGravelPercent
                If Not localLabTest.labTestRALTEVIASoil.updateDetail(Nothing) Then
                    MsgBox("Error updating LabTest Gravel (%) - " & localLabTest.labTestRALTEVIASoil.LastError, MsgBoxStyle.Exclamation)
                End If

            Case Else
                ' Remaining editable columns are named TargetYield followed by the scenario
                ' number; columns with any other name are ignored.
                If colName.StartsWith("TargetYield") = False Then Return

                ' The scenario number is taken from the name suffix, so TargetYield2 edits
                ' scenario 2 of the row's evaluation.
                Dim intScenario As Integer = CLng(colName.Remove(0, "TargetYield".Length))
                Dim targetYield As localRecommendationEvaluationScenario
                targetYield = m_localRecommendation.localRecommendationEvaluationCollection(e.Row - 1)(intScenario)

                Dim dblTargetYield As Double = 0
                Dim txt As String = Me.grdTargetYields.Editor.Text
                Try
                    ' There is no blank case here: empty text fails CDbl and is rejected as
                    ' invalid, so a target yield must always be numeric and not negative.
                    dblTargetYield = CDbl(txt)
                    If dblTargetYield < 0 Then
                        MsgBox("Target Yield must be positive", vbOKOnly)
                        e.Cancel = True
                        Return
                    Else
                        ' Only a real change clears the default target yield label for that
                        ' scenario; entering the same value keeps it.
                        If targetYield.targetYield <> dblTargetYield Then
                            targetYield.targetYield = dblTargetYield

                            'clear default reference
                            m_txtDefaultTargetYield(intScenario).Text = ""
                        End If
                    End If
                Catch
                    MsgBox("Invalid Target Yield entered", vbOKOnly)
                    e.Cancel = True
                    Return
                End Try


        End Select

    End Sub

    ''' <summary>
    ''' Opens the editor for a clicked cell button and returns True when the caller should redisplay
    ''' its grid. Column names are compared case-insensitively. Rows for the extra non-tested area
    ''' cannot be edited here, so they only beep.
    ''' </summary>
    Private Function gridButtonClick(ByVal evaluationIndex As Integer, ByVal colName As String) As Boolean

        Dim result As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim localEvaluation As localRecommendationEvaluation
        localEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(evaluationIndex)

        If localEvaluation.otherNonTested Then
            Beep()
            Return False
        End If

        Select Case colName.ToUpper
            Case "ReportRef".ToUpper
                Dim frm As Windows.Forms.Form
                frm = localEvaluation.LabTest.formDetail(Data.EditModes.Edit, localEvaluation.LabTestID)

                If frm Is Nothing Then
                    MsgBox("Unable to load form for LabTest" & _
                        vbCrLf & "Error: " & localEvaluation.LabTest.LastError)
                Else
                    ' The form's dialog result is not checked, so this case returns True even when
                    ' the user cancels.
                    With frm
                        result = .ShowDialog
                        .Dispose()
                    End With
                End If

            Case "PaddockSection".ToUpper

                Dim frm As Windows.Forms.Form
                frm = localEvaluation.PaddockSection.formDetail(Data.EditModes.Edit, localEvaluation.PaddockSection.ID)

                If frm Is Nothing Then
                    MsgBox("Unable to load form for PaddockSection" & _
                        vbCrLf & "Error: " & localEvaluation.PaddockSection.LastError)
                Else
                    With frm
                        result = .ShowDialog
                        .Dispose()
                    End With
                End If

            ' Returns True only when a different evaluation was picked; no selection or the same
            ' ID means no refresh.
            Case "Evaluation".ToUpper
                Dim dlg As Evaluation
                dlg = evaluationSelect(localEvaluation.EvaluationID)

                If dlg Is Nothing Then
                    Return False
                End If

                If localEvaluation.EvaluationID = dlg.EvaluationID Then
                    Return False
                Else
                    localEvaluation.EvaluationID = dlg.EvaluationID
                End If

            Case "Crop".ToUpper
                ' The detail form edits the evaluation in place for the current scenario count,
                ' and only OK causes a refresh.
                Dim frm As New frmDetailRecommendationEvaluation(localEvaluation, getScenarioCount)
                result = frm.ShowDialog
                frm.Dispose()

                If result <> Windows.Forms.DialogResult.OK Then Return False

            Case Else
                Beep()
                Return False

        End Select

        Return True

    End Function

    ''' <summary>
    ''' Opens the editor for the clicked evaluation model, using the scenario shown in the combo
    ''' box. The row number maps to m_dtEvalModels, so that table must match the grid's rows, as
    ''' loaded by hasBNSModel.
    ''' </summary>
    Private Sub grdEvalModels_CellButtonClick(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEvalModels.CellButtonClick

        ' The combo text is converted implicitly; non-numeric text would throw here.
        Dim SCENARIO As Integer = cboEvalModelScenario.Text
        Dim model As EvalModels = m_dtEvalModels.Rows(e.Row - 1)("EvalModelID")

        Select Case model
            Case Recommendation.EvalModels.RALTEVIA_BNSModel_V1, Recommendation.EvalModels.RALTEVIA_BNSModel_V2

                Dim eval As localRecommendationEvaluation
                ' BNS models need every evaluation to have a parameter and, for crop evaluations,
                ' a grain grade. The check stops at the first evaluation that fails, and hay
                ' evaluations before it have already been given their grade.
                For Each eval In m_localRecommendation.localRecommendationEvaluationCollection

                    If eval.EvaluationModelParameter Is Nothing Then
                        MsgBox("An Evaluation Model Parameter must be selected before entering the Models")
                        Exit Sub
                    End If

                    If eval.isGrainGradeCrop Then
                        If eval.GrainGrade Is Nothing Then
                            MsgBox("A Grain Grade must be selected before entering the Models")
                            Exit Sub
                        End If
                    ElseIf eval.isGrainGradeHay Then
                        ' A hay evaluation is always given the c_defaultGrainGrade_Hay grade, replacing
                        ' any existing grade. If that record fails to load, the grade is left
                        ' Nothing.
                        eval.GrainGrade = New Data.RALTEVIA_GrainGrade
                        If Not eval.GrainGrade.loadDetail(Data.EditModes.Edit, c_defaultGrainGrade_Hay) Then
                            eval.GrainGrade = Nothing
                        End If

                    End If

                Next

                Dim frm As New frmEvalModelCSBPBNSSoil(m_localRecommendation.localRecommendationEvaluationCollection, SCENARIO)
                frm.ShowDialog()
                frm.Dispose()

            Case Recommendation.EvalModels.RALTEVIA_PFNPTWheatWholeTops
                Dim frm As New frmEvalModelCSBPPFNPTWheatWholeTops(m_localRecommendation.localRecommendationEvaluationCollection, SCENARIO)
                frm.ShowDialog()
                frm.Dispose()


            Case Recommendation.EvalModels.RALTEVIA_Lime
                ' The lime model opens only after validatepHDesired passes.
                If Not validatepHDesired() Then Exit Sub
                Dim frm As New frmEvalModelRALTEVIALime(m_localRecommendation.localRecommendationEvaluationCollection, _
                                                    SCENARIO)
                frm.ShowDialog()
                frm.Dispose()

            Case Recommendation.EvalModels.RALTEVIA_Gypsum
                Dim frm As New frmEvalModelRALTEVIAGypsum(m_localRecommendation.localRecommendationEvaluationCollection, _
                                                      SCENARIO)
                frm.ShowDialog()
                frm.Dispose()

            ' All of these plant test models share one form, which is told which model was
            ' clicked.
            Case Recommendation.EvalModels.RALTEVIA_PTBarleyWholeTops, _
                Recommendation.EvalModels.RALTEVIA_PTBarleyYEBs, _
                Recommendation.EvalModels.RALTEVIA_PTCanolaWholeTops, _
                Recommendation.EvalModels.RALTEVIA_PTLupinsWholeTops, _
                Recommendation.EvalModels.RALTEVIA_PTMedicLeavesPetioles, _
                Recommendation.EvalModels.RALTEVIA_PTOatsWholeTops, _
                Recommendation.EvalModels.RALTEVIA_PTOatsYEBs, _
                Recommendation.EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, _
                Recommendation.EvalModels.RALTEVIA_PTWheatGrain, _
                Recommendation.EvalModels.RALTEVIA_PTWheatWholeTops, _
                Recommendation.EvalModels.RALTEVIA_PTWheatYEBs

                Dim frm As New frmEvalModelCSBPPT(model, _
                                                         m_localRecommendation.localRecommendationEvaluationCollection, _
                                                         SCENARIO)
                frm.ShowDialog()
                frm.Dispose()

            ' Model IDs with no case here only show a message.
            Case Else
                MsgBox("Code for Evaluation Model " & model.ToString & " is not defined")

        End Select

    End Sub

    ''' <summary>
    ''' Revalidates on every keystroke, not only when focus leaves the box.
    ''' </summary>
    Private Sub txtScenarioCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScenarioCount.TextChanged

        validateScenarioCount()

    End Sub

    ''' <summary>
    ''' Works as a bulk fill: a non-empty variety is copied into all three scenarios of every
    ''' evaluation, then the box is cleared and the target yield grid is redrawn to show it.
    ''' </summary>
    Private Sub txtCropVariety_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCropVariety.Validated

        If txtCropVariety.Text.Length = 0 Then Return
        For Each recEvaluation As localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            For scenario As Integer = 1 To 3
                recEvaluation(scenario).cropVariety = txtCropVariety.Text
            Next
        Next
        txtCropVariety.Text = ""

        showTargetYields()

    End Sub

    ''' <summary>
    ''' Only the pHDesired column is handled. The editor text is checked with validateDouble, and
    ''' rejected text keeps the editor open.
    ''' </summary>
    Private Sub grdParameters_ValidateEdit(ByVal sender As System.Object, _
                  ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdParameters.ValidateEdit

        Dim phDesired As String = grdParameters.Editor.Text
        Dim colName As String = Me.grdParameters.Cols(e.Col).Name

        Select Case colName.ToLower
            Case "pHDesired".ToLower
                If Not m_dataUtil.validateDouble(phDesired, False, True) Then
                    e.Cancel = True
                    Exit Sub
                End If
                Dim val As Double = CDbl(phDesired)
                ' Each row's UserData holds its evaluation, so grid rows map directly to
                ' evaluations without any index arithmetic.
                Dim recEvaluation As localRecommendationEvaluation = grdParameters.Rows(e.Row).UserData
                ' Unlike crop variety, pH is set only for scenarios up to the current scenario
                ' count.
                For i As Integer = 1 To getScenarioCount()
                    recEvaluation(i).pHDesired = val
                Next

        End Select

    End Sub

    ''' <summary>
    ''' Row 0 is the header row. The first Select prepares the list object and its current ID; the
    ''' second shows the list and applies the choice. Other column names pass through both Selects
    ''' with no effect.
    ''' </summary>
    Private Sub grdParameters_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdParameters.CellButtonClick

        If e.Row < 1 Then Exit Sub

        Dim colName As String = grdParameters.Cols(e.Col).Name

        Dim locRecommendationEvaluation As localRecommendationEvaluation
        locRecommendationEvaluation = grdParameters.Rows(e.Row).UserData

        Dim dlg As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim result As Object
        Dim currentID As Object = Nothing

        Dim evalModelParameter As Data.EvaluationModelParameter
        evalModelParameter = locRecommendationEvaluation.EvaluationModelParameter
        Dim grainGrade As Data.RALTEVIA_GrainGrade
        grainGrade = locRecommendationEvaluation.GrainGrade

        Select Case colName
            Case "EvalParam"
                ' With no parameter yet, a new empty object acts as the list source and no row is
                ' preselected.
                If evalModelParameter Is Nothing Then
                    evalModelParameter = New Data.EvaluationModelParameter
                    currentID = Nothing
                Else
                    currentID = evalModelParameter.ID
                End If
            Case "GrainGrade"
                If locRecommendationEvaluation.isGrainGradeCrop Then
                    If grainGrade Is Nothing Then
                        grainGrade = New Data.RALTEVIA_GrainGrade
                        currentID = Nothing
                    Else
                        currentID = grainGrade.ID
                    End If
                Else
                    ' Only evaluations whose crop needs a grain grade can choose one.
                    MsgBox("No Grain Grade required for this Lab Test")
                    Exit Sub
                End If
        End Select

        Select Case colName
            Case "EvalParam"
                Dim dlgList As New frmListSelection(evalModelParameter, currentID, Nothing, False)
                dlg = dlgList.ShowDialog
                result = dlgList.ID
                dlgList.Dispose()

                ' A loaded parameter that carries a GrainGradeID also sets the evaluation's grade
                ' and shows it in the next column, so the GrainGrade column must sit just right of
                ' EvalParam. A parameter without one clears the grade.
                If dlg = DialogResult.OK Then
                    If evalModelParameter.loadDetail(Data.EditModes.Edit, result) Then
                        grdParameters.Item(e.Row, e.Col) = evalModelParameter.EvaluationModelParameterName
                        locRecommendationEvaluation.EvaluationModelParameter = evalModelParameter
                        If Not Data.DataUtil.isBlank(evalModelParameter.GrainGradeID) Then
                            If grainGrade Is Nothing Then grainGrade = New Data.RALTEVIA_GrainGrade
                            ' If the grade fails to load, the evaluation keeps its earlier grade
                            ' and the grade cell is left unchanged.
                            If grainGrade.loadDetail(Data.EditModes.Edit, evalModelParameter.GrainGradeID) Then
                                grdParameters.Item(e.Row, e.Col + 1) = grainGrade.Description
                                locRecommendationEvaluation.GrainGrade = grainGrade
                            End If
                        Else
                            grdParameters.Item(e.Row, e.Col + 1) = Nothing
                            locRecommendationEvaluation.GrainGrade = Nothing
                        End If
                    End If
                End If
            Case "GrainGrade"
                Dim dlgList As New frmListSelection(grainGrade, currentID, Nothing, False)
                dlg = dlgList.ShowDialog
                result = dlgList.ID
                dlgList.Dispose()

                If dlg = DialogResult.OK Then
                    If grainGrade.loadDetail(Data.EditModes.Edit, result) Then
                        grdParameters.Item(e.Row, e.Col) = grainGrade.Description
                        locRecommendationEvaluation.GrainGrade = grainGrade
                    End If
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Reloads m_dtEvalModels from the recommendation, which grdEvalModels_CellButtonClick then
    ''' indexes by row, and returns True as soon as any row is a BNS V1 or V2 model. A missing or
    ''' empty table returns False.
    ''' </summary>
    Private Function hasBNSModel() As Boolean

        m_dtEvalModels = m_localRecommendation.dtEvalModels
        If m_dtEvalModels Is Nothing OrElse m_dtEvalModels.Rows.Count = 0 Then
            Return False
        End If

        For Each row As DataRow In m_dtEvalModels.Rows
            Dim model As EvalModels = row("EvalModelID")
            Select Case model
                Case Recommendation.EvalModels.RALTEVIA_BNSModel_V1, Recommendation.EvalModels.RALTEVIA_BNSModel_V2
                    Return True
            End Select
        Next

        Return False

    End Function

End Class
