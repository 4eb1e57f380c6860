' Fills the header of the prelogged lab test detail form from the form's current organisation,
' farm, paddock, evaluation and location objects. Missing or invalid prerequisites clear and
' disable the combos that depend on them. The paddock-section and soil-texture combos are loaded
' only when the test has no attached lab result and the growing year and season resolve. The
' evaluation display shows at most one model tab, then lays out the typical-yield label, select
' button and text box from right to left. The grid helpers build pipe-separated product lists
' filtered by the selected laboratory, and the LoadCombo overloads report load failures to the
' user instead of throwing.
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports C1.Win.C1Command
Imports C1.Win.C1Chart
Imports C1.Win.C1Spell
Imports SoilMate.ExceptionHandler
Imports SoilMate.Data
Imports SoilMate.LabData
Imports SoilMate.LabTest
Imports SoilMate.Recommendation

Partial Public Class frmDetailLabTestPrelogged
    Inherits System.Windows.Forms.Form

    ' Farm / Paddock

    ' season
    ' year

    ' Evaluation
    ' LocationSoil

    ' To adjust text box sizes to account for other controls

#Region " Display Detail "

    Private Sub displayDetailFarmPaddock()

        If (m_organisation Is Nothing) Then
            text_Organisation.Text = ""
        Else
            text_Organisation.Text = m_organisation.OrganisationName
        End If
        If (m_farm Is Nothing) Then
            text_Farm.Text = ""
        Else
            text_Farm.Text = m_farm.FarmName
        End If
        If (m_paddock Is Nothing) Then
            text_Paddock.Text = ""
        Else
            text_Paddock.Text = m_paddock.PaddockName
        End If

        ' The called method checks the same flag again, so this guard only saves the call.
        If Not m_labTestPreloggedUtil.AttachedLabResult Then
            displayDetailFarmPaddockPaddockSection()
        End If

    End Sub

    ''' <summary>
    ''' Any failed prerequisite sends control to the reset, which disables both the section and the
    ''' soil texture combos, so soil texture is editable only while sections are loaded.
    ''' </summary>
    Private Sub displayDetailFarmPaddockPaddockSection()

        If m_labTestPreloggedUtil.AttachedLabResult Then
            Exit Sub
        End If

        If (m_paddock Is Nothing) Then
            displayDetailFarmPaddockPaddockSectionReset()
            Exit Sub
        End If

        ' VB's Or does not short-circuit, so both validations always run even when the first one
        ' fails.
        If Not validateGrowingSeasonYear() Or Not validateGrowingSeasonSeason() Then
            displayDetailFarmPaddockPaddockSectionReset()
            Exit Sub
        End If

        Dim seasonYear As New SeasonYear
        ' The season and year pair must resolve to a record before sections are queried.
        If Not seasonYear.getSeasonYear(m_year, CInt(m_seasonID)) Then
            displayDetailFarmPaddockPaddockSectionReset()
            Exit Sub
        End If

        ' The current selection is read before the reload and passed to populateCombo so the same
        ' section can stay selected.
        Dim sectionID As Object = combo_PaddockSection.SelectedValue
        ' For example, paddock 12 with season 3 gives "PaddockID = 12 AND GrowingYear = <m_year>
        ' And SeasonID = 3".
        Dim where As String = "PaddockID = " & m_paddock.ID & " AND GrowingYear = " & m_year & " And SeasonID = " & CInt(m_seasonID)
        If Not m_dataUtil.populateCombo("vw_PaddockSection_PaddockSeason", combo_PaddockSection, where, "PaddockSectionID", "PaddockSectionName", "", SortSequences.Ascending, sectionID, False, True) Then
            MessageBox.Show("Error: loading combo '" & combo_PaddockSection.Name & "' for Table 'PaddockSection'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            displayDetailFarmPaddockPaddockSectionReset()
        Else
            combo_PaddockSection.Enabled = True
            combo_SoilTexture.Enabled = True
        End If

    End Sub

    Private Sub displayDetailFarmPaddockPaddockSectionReset()

        ' DataSource is cleared first because WinForms does not allow Items to be cleared on a
        ' data-bound combo.
        combo_PaddockSection.DataSource = Nothing
        combo_PaddockSection.Items.Clear()
        combo_PaddockSection.Enabled = False
        combo_SoilTexture.SelectedIndex = -1
        combo_SoilTexture.Enabled = False

    End Sub


    ''' <summary>
    ''' With no evaluation, all four tabs are hidden. Otherwise the grain, cotton and sugar tabs are
    ''' offered in that order, and only the first whose model exists is shown.
    ''' </summary>
    Private Sub displayDetailEvaluation()

        ' The label is reset first so a stale yield never stays on screen when the evaluation has
        ' no typical yield.
        label_TypicalYield.Text = "Typical Yield: N/A"
        If m_evaluation Is Nothing Then
            text_Evaluation.Text = ""
            TabItem_Grain.Visible = False
            TabItem_Cotton.Visible = False
            tabItem_Sugar.Visible = False
            TabItem_Model.Visible = False
            ' The layout is computed from the label's width, so it is rerun after the label text
            ' is set, in both branches.
            adjustTypicalYield()
        Else
            text_Evaluation.Text = m_evaluation.EvaluationName

            If Not DataUtil.isBlank(m_evaluation.TypicalYield) Then
                label_TypicalYield.Text = "Typical Yield: " & m_evaluation.TypicalYield
            End If
            adjustTypicalYield()
            Dim evaluation As New Recommendation.Evaluation(m_evaluation.ID)
            Dim pageAdded As Boolean = False
            displayDetailEvaluationAddPage(evaluation, EvalModels.SoilMate_NPlanNGrain, TabItem_Grain, pageAdded)
            displayDetailEvaluationAddPage(evaluation, EvalModels.SoilMate_NPlanNCotton, TabItem_Cotton, pageAdded)
            displayDetailEvaluationAddPage(evaluation, EvalModels.SoilMate_Sugarcane, tabItem_Sugar, pageAdded)

            ' The evaluation group is shown only when one model tab is shown.
            group_Evaluation.Visible = pageAdded
            ' Grain only shows Grain and Model. Sugarcane only shows Sugar without Model. Grain
            ' plus sugarcane shows Grain and hides Model, because a sugarcane model exists.
            If pageAdded And Not evaluation.EvalModelExists(EvalModels.SoilMate_Sugarcane) Then
                TabItem_Model.Visible = True
            Else
                TabItem_Model.Visible = False
            End If

        End If

    End Sub
    ''' <summary>
    ''' Example: group Left 10, Width 500 and label Width 120 put the label at 390. With m_gap 6 and
    ''' button Width 30 the button sits at 354, and a text box at Left 100 gets Width 248. Max keeps
    ''' the width from going negative.
    ''' </summary>
    Private Sub adjustTypicalYield()
        label_TypicalYield.Left = group_FarmPaddock.Left + group_FarmPaddock.Width - label_TypicalYield.Width
        button_EvaluationSelect.Left = CInt(label_TypicalYield.Left - m_gap - button_EvaluationSelect.Width)
        text_Evaluation.Width = CInt(Max(0.0, button_EvaluationSelect.Left - m_gap - text_Evaluation.Left))

    End Sub


    ''' <summary>
    ''' pageAdded is passed ByRef across consecutive calls. Once one call sets it, every later call
    ''' hides its tab.
    ''' </summary>
    Private Sub displayDetailEvaluationAddPage(ByVal evaluation As Recommendation.Evaluation, ByVal evalModel As EvalModels, ByVal TabItem As DevComponents.DotNetBar.TabItem, ByRef pageAdded As Boolean)

        If pageAdded Then
            TabItem.Visible = False
            Exit Sub
        End If

        If evaluation.EvalModelExists(evalModel) Then
            TabItem.Visible = True
            pageAdded = True
        Else
            TabItem.Visible = False
        End If

    End Sub

    Private Sub displayDetailLocation()

        If (m_location Is Nothing) Then
            text_Location.Text = ""
            displayDetailLocationReset()
        Else
            text_Location.Text = m_location.LocationName
            ' Soils are filtered by this location's ID, and m_locationSoilID is passed as the
            ' value to reselect after loading.
            If Not m_dataUtil.populateCombo(combo_LocationSoil, "LocationSoil", "LocationID", CLng(m_location.ID), "LocationSoilID", "SoilName", "", SortSequences.Ascending, m_locationSoilID, False) Then
                MessageBox.Show("Error: loading combo '" & combo_LocationSoil.Name & "' for Table 'PaddockSection'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                displayDetailLocationReset()
            Else
                combo_LocationSoil.Enabled = True
            End If
        End If

    End Sub

    Private Sub displayDetailLocationReset()

        combo_LocationSoil.DataSource = Nothing
        combo_LocationSoil.Items.Clear()
        combo_LocationSoil.Enabled = False

    End Sub

    ''' <summary>
    ''' Column names are compared lower-cased, so the match ignores case.
    ''' </summary>
    Private Sub setProducts(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)

        For Each Col As Column In grid_AssociatedProfile.Cols
            Dim ColName As String = Col.Name.ToLower
            Select Case ColName
                Case "Product".ToLower
                    Col.ComboList = listAssociatedProducts("")
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Acts on the grid's current cell. A Barcode cell is editable only while its row's child has
    ''' no attached lab result.
    ''' </summary>
    Private Sub setAssociatedEditing(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)

        Dim col As C1.Win.C1FlexGrid.Column = grid_AssociatedProfile.Cols(grid_AssociatedProfile.Col)
        Select Case col.Name.ToLower
            Case "Barcode".ToLower()
                Dim row As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(grid_AssociatedProfile.Row)
                If row Is Nothing Then
                    Exit Sub
                End If
                ' The row's UserData must hold a LabTestPreloggedChild, or CType throws.
                col.AllowEditing = (Not CType(row.UserData, SoilMate.LabTest.LabTestPreloggedChild).AttachedLabResult)
            Case "Product".ToLower
                ' The list is rebuilt on each edit so it follows the laboratory currently
                ' selected.
                col.ComboList = listAssociatedProducts("")
        End Select

    End Sub

    ''' <summary>
    ''' Items are indexed by column name through late binding, so each combo item must expose "Code"
    ''' and "LabID". cboLaboratory must have a selected value whenever cboProduct has items.
    ''' </summary>
    Private Function listAssociatedProducts(ByVal defaultValue As String) As String
        Dim products As String = ""
        If Me.cboProduct.Items.Count > 0 Then
            For Each item As Object In Me.cboProduct.Items
                Dim lab As String = item("Code").ToString()
                ' Blank codes are skipped so the pipe list holds no empty choices.
                If lab <> "" Then
                    Dim labId As String = item("LabID").ToString()
                    If labId = Me.cboLaboratory.SelectedValue.ToString() Then
                        If products = "" Then
                            products = item("Code").ToString()
                        Else
                            products = products & "|" & item("Code").ToString()
                        End If
                    End If
                End If
            Next
        End If
        ' Example: codes A and C belong to the selected lab and B does not, giving "A|C". Default
        ' "X" gives "X|A|C", and "X|" when no codes match.
        If defaultValue <> "" Then
            If products <> "" Then
                products = defaultValue & "|" & products
            Else
                products = defaultValue & "|"
            End If
        End If
        Return products
    End Function

#End Region

    ''' <summary>
    ''' The three overloads differ only in column choice and filtering: the default Description
    ''' column, explicit ID and description columns, or a single-column ID filter. Each reports
    ''' failure in a message box and leaves the combo as populateCombo left it.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)

        If Not m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, _
                                             ByVal ColID As String, ByVal ColDesc As String)

        If Not m_dataUtil.populateCombo(Combo, Table, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, _
                                             ByVal whereColumn As String, ByVal whereID As Long, ByVal ColID As String, ByVal ColDesc As String)

        If Not m_dataUtil.populateCombo(Combo, Table, whereColumn, whereID, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' The read-only text box takes the combo's place, size and tab order in the same parent. The
    ''' combo is hidden, not removed, so the combo must already have a parent.
    ''' </summary>
    Private Function MakeTextBoxFromComboBox(ByVal combo As ComboBox, ByVal value As String) As TextBox

        Dim textbox As New TextBox
        textbox.Size = combo.Size
        textbox.Location = combo.Location
        textbox.ReadOnly = True
        textbox.Text = value
        textbox.TabIndex = combo.TabIndex
        combo.Parent.Controls.Add(textbox)
        combo.Visible = False
        Return textbox

    End Function

End Class
