Imports C1.Win.C1FlexGrid
Imports SoilMate.LabTest
Imports SoilMate.Data

Partial Public Class frmDetailLabTestPrelogged2
    Inherits Form

#Region "Control Events"

#End Region

#Region "Control Functions"

    Private Sub SaveAssociatedProfileSetting( _
        ByVal grid_AssociatedProfile As C1FlexGrid)

        ' Setting keys are the column prefix plus the grid row index, not a zero-based data index,
        ' so with one fixed row the first data row writes "AssocProduct01".
        ' RestoreAssociatedProfileSetting and displayAssociatedProfile read them back with the
        ' same index.
        Dim startRow As Integer = grid_AssociatedProfile.Rows.Fixed
        Dim row As Row
        Const COLUMN1 As String = "AssocProduct0"
        Const COLUMN2 As String = "AssocEval0"
        Const COLUMN3 As String = "BulkDensity0"
        Const COLUMN4 As String = "AssocDepthFrom0"
        Const COLUMN5 As String = "AssocDepthTo0"

        ' Suffixes 1 to 4 are blanked first, so a value saved earlier does not come back for a row
        ' that is now empty or has no barcode.
        SaveSetting(ApplicationTitle, Me.Name, COLUMN1 & "1", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN1 & "2", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN1 & "3", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN1 & "4", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN2 & "1", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN2 & "2", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN2 & "3", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN2 & "4", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN3 & "1", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN3 & "2", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN3 & "3", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN3 & "4", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN4 & "1", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN4 & "2", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN4 & "3", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN4 & "4", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN5 & "1", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN5 & "2", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN5 & "3", "")
        SaveSetting(ApplicationTitle, Me.Name, COLUMN5 & "4", "")

        ' A value is stored only for rows that have a barcode. A skipped field keeps the blank
        ' written above.
        For index As Integer = startRow To grid_AssociatedProfile.Rows.Count - 1
            row = grid_AssociatedProfile.Rows(index)

            If row("BarCode") <> "" And row("Product") <> "" Then
                SaveSetting(ApplicationTitle, Me.Name, COLUMN1 & index.ToString, CStr(row("Product")))
            End If

            If row("BarCode") <> "" Then
                ' Any error while reading the evaluation ID is swallowed, and the setting stays
                ' blank.
                Try
                    ' Entries containing "[0]" are the no-evaluation choice, so nothing is stored
                    ' for them. The setting holds the evaluation ID, not the display text, because
                    ' RestoreAssociatedProfileSetting passes it back to getEvaluation as an
                    ' Integer.
                    If ((row("Evaluation") <> "") And (row("evaluation") <> "<No Evaluation> [0]")) And Not row("Evaluation").ToString.Contains("[0]") Then _
                        SaveSetting(ApplicationTitle, Me.Name, COLUMN2 & CStr(index), CStr(getEvalIDFromRow(CStr(row("Evaluation"))).Value))
                Catch ex As Exception

                End Try
            End If

            If row("BarCode") <> "" And CStr(row("BulkDensity")) <> "" Then
                Try
                    SaveSetting(ApplicationTitle, Me.Name, COLUMN3 & CStr(index), CStr(row("BulkDensity")))
                Catch ex As Exception

                End Try
            End If

            If row("BarCode") <> "" And CStr(row("SampleDepthFrom")) <> "" Then
                Try
                    SaveSetting(ApplicationTitle, Me.Name, COLUMN4 & CStr(index), CStr(row("SampleDepthFrom")))
                Catch ex As Exception

                End Try
            End If

            If row("BarCode") <> "" And CStr(row("SampleDepthTo")) <> "" Then
                Try
                    SaveSetting(ApplicationTitle, Me.Name, COLUMN5 & CStr(index), CStr(row("SampleDepthTo")))
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Restores only product and evaluation. Depths and bulk density are read back in
    ''' displayAssociatedProfile.
    ''' </summary>
    Private Sub RestoreAssociatedProfileSetting( _
        ByVal grid_AssociatedProfile As C1FlexGrid)

        Dim startRow As Integer = grid_AssociatedProfile.Rows.Fixed
        Dim row As Row

        ' Only the first three data rows are restored, so the grid must have at least Rows.Fixed +
        ' 3 rows.
        For index As Integer = startRow To startRow + 2
            row = grid_AssociatedProfile.Rows(index)

            row("Product") = GetSetting(ApplicationTitle, Me.Name, "AssocProduct0" & CStr(index), "")

            Try
                ' A blank setting leaves the evaluation cell unchanged. A stored value that fails
                ' to convert or look up is ignored.
                If GetSetting(ApplicationTitle, Me.Name, "AssocEval0" & CStr(index), "") <> "" Then _
                    row("Evaluation") = getEvaluation(CInt(GetSetting(ApplicationTitle, Me.Name, "AssocEval0" & CStr(index), "")))
            Catch ex As Exception

            End Try
        Next
    End Sub

    Private Sub displayAssociatedProfile( _
        ByVal grid_AssociatedProfile As C1FlexGrid)

        ' startRow moves down one row per child, so each child takes the next data row in list
        ' order.
        Dim startRow As Integer = grid_AssociatedProfile.Rows.Fixed

        'clear the grid
        grid_AssociatedProfile.Rows.Count = m_associatedProfileDefaultRowCount

        ' display each row in the grid
        For Each child As SoilMate.LabTest.LabTestPreloggedChild In m_labTestPreloggedChild
            Dim row As Row = grid_AssociatedProfile.Rows(startRow)
            ' setAssociatedEditing and other handlers read the child object back from UserData.
            row.UserData = child
            ' map the fields from the product bucket object into the flexgrid
            If child.LabTestPrelogged.EditMode = Data.EditModes.Edit Then
                row("BarCode") = child.LabTestPrelogged.Barcode
                row("SampleDepthFrom") = child.LabTestPrelogged.SampleDepthFrom
                row("SampleDepthTo") = child.LabTestPrelogged.SampleDepthTo
                row("BulkDensity") = child.LabTestPrelogged.BulkDensity
                row("Product") = getProductCode(child.LabTestPrelogged.TestTypeID)

                If Not child.LabTestPrelogged.EvaluationID Is Nothing Then
                    row("Evaluation") = getEvaluation(child.LabTestPrelogged.EvaluationID)

                    ' Typical yield is queried on its own. A Nothing result leaves the cell as it
                    ' is.
                    Dim s As String = (From x In _smDB.Evaluations _
                                       Where x.EvaluationID = child.LabTestPrelogged.EvaluationID _
                                       Select x.TypicalYield).FirstOrDefault

                    If Not s Is Nothing Then row("TypicalYield") = s
                End If
                showBarcodeMatchRow(row)
            Else
                ' A child that is not in edit mode gets no barcode and takes the user's saved
                ' defaults for this row index. Depth-from falls back to empty and depth-to to
                ' DefaultDepthTo. Bulk density is left unchanged when nothing is saved.
                row("BarCode") = Nothing

                If GetSetting(ApplicationTitle, Me.Name, "AssocDepthFrom0" & CStr(startRow), "") <> "" Then
                    row("SampleDepthFrom") = GetSetting(ApplicationTitle, Me.Name, "AssocDepthFrom0" & CStr(startRow), "")
                Else
                    row("SampleDepthFrom") = Nothing
                End If

                If GetSetting(ApplicationTitle, Me.Name, "AssocDepthTo0" & CStr(startRow), "") <> "" Then
                    row("SampleDepthTo") = GetSetting(ApplicationTitle, Me.Name, "AssocDepthTo0" & CStr(startRow), "")
                Else
                    row("SampleDepthTo") = m_labTestPreloggedUtil.DefaultDepthTo
                End If

                If GetSetting(ApplicationTitle, Me.Name, "BulkDensity0" & CStr(startRow), "") <> "" Then
                    row("BulkDensity") = GetSetting(ApplicationTitle, Me.Name, "BulkDensity0" & CStr(startRow), "")
                End If

                row("Status") = ""
                row("TypicalYield") = ""
            End If

            startRow = startRow + 1
        Next

        ' Applies the editing rules for the current cell once the rows hold their child objects.
        setAssociatedEditing(grid_AssociatedProfile)

    End Sub

    Private Sub displayDetailFarmPaddock()
        ' get the values for Organisation and then Farm, Paddock and display them
        If m_organisation Is Nothing Then
            text_Organisation.Text = ""
        Else
            text_Organisation.Text = m_organisation.OrganisationName
        End If

        If m_farm Is Nothing Then
            text_Farm.Text = ""
        Else
            text_Farm.Text = m_farm.FarmName
        End If

        If m_paddock Is Nothing Then
            text_Paddock.Text = ""
        Else
            text_Paddock.Text = m_paddock.PaddockName
        End If

        'Hide on update only,
        'Once doing 2 barkodes that has samples in the same paddock but in different years, the samples doesn't 
        'Appear in combo box
        If Not m_labTestPreloggedUtil.AttachedLabResult Then _
            displayDetailFarmPaddockPaddockSection()
    End Sub

    Private Sub displayDetailFarmPaddockPaddockSection()
        ' only need to update the display if there is not lab result attach to this prelogged test
        If m_labTestPreloggedUtil.AttachedLabResult Then Exit Sub

        ' delete the combo_PaddockSection item 
        If m_paddock Is Nothing Then
            displayDetailFarmPaddockPaddockSectionReset()
        ElseIf Not validateGrowingSeasonYear() Or Not validateGrowingSeasonSeason() Then
            displayDetailFarmPaddockPaddockSectionReset()
        Else
            Dim seasonYearLookup As New SeasonYear
            ' lookup the SeasonYear for the Selected Season and Year
            If seasonYearLookup.getSeasonYear(m_year, CInt(m_seasonID)) Then
                ' save the current PaddockSectionID selected
                Dim paddockSectionID As Object = combo_PaddockSection.SelectedValue

                ' populate the combo box with the pot available for the selected Farm, Paddock and Season
                Dim filter As String = "PaddockID = " & m_paddock.ID _
                                    & " AND GrowingYear = " & CStr(m_year) _
                                    & " And SeasonID = " & CStr(m_seasonID)
                ' The list is limited to sections of this paddock that have a record for the
                ' chosen growing year and season.
                If m_dataUtil.populateCombo("vw_PaddockSection_PaddockSeason", _
                    combo_PaddockSection, filter, "PaddockSectionID", "PaddockSectionName", _
                    "", SortSequences.Ascending, paddockSectionID, False, True) Then
                    combo_PaddockSection.Enabled = True

                    combo_SoilTexture.Enabled = True
                Else
                    ' display the last ErrorDescription
                    MessageBox.Show("Error: loading combo '" & combo_PaddockSection.Name & "' for Table 'PaddockSection'" & vbNewLine & m_dataUtil.lastError, _
                        ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    ' disabled controls
                    displayDetailFarmPaddockPaddockSectionReset()
                End If
            Else ' no seasonYear exist for the selected season and year
                ' disabled controls
                displayDetailFarmPaddockPaddockSectionReset()
            End If
        End If
    End Sub

    Private Sub displayDetailFarmPaddockPaddockSectionReset()
        ' The data source is cleared before Items.Clear, because Windows Forms does not allow
        ' Items to be changed while a ComboBox is data-bound.
        combo_PaddockSection.DataSource = Nothing
        combo_PaddockSection.Items.Clear()
        combo_PaddockSection.Enabled = False

        combo_SoilTexture.SelectedIndex = -1
        combo_SoilTexture.Enabled = False
    End Sub

    Private Sub displayDetailEvaluation()
        If m_evaluation Is Nothing Then
            text_Evaluation.Text = ""

            TabItem_Grain.Visible = False
            TabItem_Cotton.Visible = False
            tabItem_Sugar.Visible = False
            TabItem_Model.Visible = False

            ' adjust the size and position of the Typical Yield label and evaluation select button
            adjustTypicalYield()
        Else
            text_Evaluation.Text = m_evaluation.EvaluationName

            If Not DataUtil.isBlank(m_evaluation.TypicalYield) Then
                label_TypicalYield.Text = "Typical Yield: " & m_evaluation.TypicalYield
            Else
                label_TypicalYield.Text = ""
            End If
            ' adjust the size and position of the Typical Yield label and evaluation select button
            adjustTypicalYield()

            ' check if the eval model exists for the evaluation
            Dim recommendationEvaluation As New Recommendation.Evaluation(m_evaluation.ID)

            ' showTabs is always False, so group_Evaluation and TabItem_Model are always hidden
            ' here.
            Dim showTabs As Boolean = False

            'section for globally disabling recommendations tabs
            'arbitrary decision set disabled boolean to false
            showTabs = False

            group_Evaluation.Visible = showTabs

            If showTabs And recommendationEvaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_Sugarcane) Then
                TabItem_Model.Visible = True
            Else
                TabItem_Model.Visible = False
            End If
        End If
    End Sub

    ' adjust the size and position of the Typical Yield label and evaluation select button
    Private Sub adjustTypicalYield()
        ' Right-aligns the label with the group's right edge, puts the button m_gap to its left,
        ' and lets the text box fill the rest. Example: group Left 10, Width 500, label width 100
        ' gives label Left 410. A button width of 30 with m_gap 5 gives button Left 375. With text
        ' Left 80, width is 375 - 5 - 80 = 290.
        label_TypicalYield.Left = group_FarmPaddock.Left + group_FarmPaddock.Width - label_TypicalYield.Width
        button_EvaluationSelect.Left = label_TypicalYield.Left - m_gap - button_EvaluationSelect.Width
        ' Clamped at 0 so a long label cannot give a negative width.
        text_Evaluation.Width = Math.Max(0, button_EvaluationSelect.Left - m_gap - text_Evaluation.Left)
    End Sub

    Private Sub displayDetailEvaluationAddPage( _
    ByVal evaluation As Recommendation.Evaluation, _
    ByVal evalModel As Recommendation.EvalModels, _
    ByVal TabItem As DevComponents.DotNetBar.TabItem, _
    ByRef pageAdded As Boolean)

        ' if already added page to the TabItem, then return the pageAdded
        If pageAdded Then
            TabItem.Visible = False
            Exit Sub
        End If

        ' check if the eval model exists for the evaluation
        If evaluation.EvalModelExists(evalModel) Then
            ' page has been added to the tabItem
            TabItem.Visible = True
            pageAdded = True
        Else
            ' page has not been added to the tabItem
            TabItem.Visible = False
        End If
    End Sub

    Private Sub displayDetailLocation()
        If m_location Is Nothing Then
            text_Location.Text = ""
            displayDetailLocationReset()
        Else
            text_Location.Text = m_location.LocationName

            ' m_locationSoilID is passed so the saved soil can be reselected after loading.
            If m_dataUtil.populateCombo(combo_LocationSoil, "LocationSoil", "LocationID", _
                                m_location.ID, "LocationSoilID", "SoilName", _
                                "", SortSequences.Ascending, m_locationSoilID, False) Then
                combo_LocationSoil.Enabled = True
            Else
                ' display the last ErrorDescription
                MessageBox.Show("Error: loading combo '" & combo_LocationSoil.Name & "' for Table 'PaddockSection'" & vbNewLine & m_dataUtil.lastError, _
                    ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                ' disabled controls
                displayDetailLocationReset()
            End If
        End If
    End Sub

    Private Sub displayDetailLocationReset()
        combo_LocationSoil.DataSource = Nothing
        combo_LocationSoil.Items.Clear()
        combo_LocationSoil.Enabled = False
    End Sub

    ' set the product code and evaluations on drop down lists if necessary
    Private Sub setProducts( _
    ByVal grid_AssociatedProfile As C1FlexGrid)

        For Each col As Column In grid_AssociatedProfile.Cols
            Select Case col.Name.ToLower
                Case "Product".ToLower
                    col.ComboList = listAssociatedProducts("")

                Case "Evaluation".ToLower
                    ' Grids whose control name contains "surface" get the evaluation list built
                    ' with True. All others get False.
                    If grid_AssociatedProfile.Name.ToLower.Contains("surface") Then
                        col.ComboList = listEvaluations("", True)
                    Else
                        col.ComboList = listEvaluations("", False)
                    End If

            End Select
        Next
    End Sub

    Private Sub setAssociatedEditing( _
    ByVal grid_AssociatedProfile As C1FlexGrid)

        Dim col As Column = grid_AssociatedProfile.Cols(grid_AssociatedProfile.Col)

        Select Case col.Name.ToLower
            Case "Barcode".ToLower
                Dim row As Row = grid_AssociatedProfile.Rows(grid_AssociatedProfile.Row)
                ' Barcode editing is allowed only for rows holding a child with no attached lab
                ' result.
                If row Is Nothing Or row.UserData Is Nothing Then Exit Sub
                Dim par As LabTestPreloggedChild = row.UserData
                col.AllowEditing = Not par.AttachedLabResult

            Case "Product".ToLower
                col.ComboList = listAssociatedProducts("")
        End Select
    End Sub


    ''' <summary>
    ''' Builds the pipe-separated list used as a FlexGrid ComboList. Example: codes "A" and "B" with
    ''' default "X" give "X|A|B". A default with no codes gives "X|". No default and no laboratory
    ''' selected gives "".
    ''' </summary>
    Private Function listAssociatedProducts(ByVal defaultValue As String) As String
        Dim acc As String = ""

        ' SelectedValue can be DBNull or Nothing before the laboratory combo is bound or selected,
        ' and neither can be compared with LabID.
        If Not cboLaboratory.SelectedValue Is DBNull.Value And cboLaboratory.SelectedValue IsNot Nothing Then
            Dim l = (From x In _smDB.TestTypes _
                        Where _
                            x.LabID = cboLaboratory.SelectedValue _
                            And x.Active = True _
                            Order By x.Code _
                        Select New CodeValue(Of Integer, String)(x.TestTypeID, x.Code)).ToList

            If l.Count > 0 Then
                For Each testType As CodeValue(Of Integer, String) In l
                    ' A Nothing code is not allowed to start the list.
                    If acc = "" Then
                        If Not testType.Code Is Nothing Then acc = testType.Code
                    Else
                        acc = acc & "|" & testType.Code
                    End If
                Next

            End If
        End If

        If defaultValue <> "" Then
            If acc <> "" Then
                acc = defaultValue & "|" & acc
            Else
                acc = defaultValue & "|"
            End If
        End If

        listAssociatedProducts = acc
    End Function

#End Region

End Class
