Imports SoilMate.Common
Imports SoilMate.Data
Imports SoilMate.LocationData
Imports SoilMate.LabTest
Imports C1.Win.C1FlexGrid
Imports SoilMate.Recommendation

Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

#Region "Routines - Associated Profile grid"

    Private Sub SaveAssociatedProfileSetting(ByVal grid_AssociatedProfile As C1FlexGrid)

        ' Keys are built from the absolute row index, fixed rows included, so with one fixed row
        ' the first data row writes "AssocProduct01", "AssocEval01" and so on.
        Dim rowStart As Integer = grid_AssociatedProfile.Rows.Fixed
        ' -- clear all settings
        SaveSetting(ApplicationTitle, Me.Name, "AssocProduct01", "")
        ' Every key is blanked first, so a row that is now empty or fails a check below leaves an
        ' empty setting rather than a stale value.
        SaveSetting(ApplicationTitle, Me.Name, "AssocProduct02", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocProduct03", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocProduct04", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocEval01", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocEval02", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocEval03", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocEval04", "")
        SaveSetting(ApplicationTitle, Me.Name, "BulkDensity01", "")
        SaveSetting(ApplicationTitle, Me.Name, "BulkDensity02", "")
        SaveSetting(ApplicationTitle, Me.Name, "BulkDensity03", "")
        SaveSetting(ApplicationTitle, Me.Name, "BulkDensity04", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthFrom01", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthFrom02", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthFrom03", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthFrom04", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthTo01", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthTo02", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthTo03", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthTo04", "")


        ' Nothing is stored for a row without a barcode; each remaining value is written only when
        ' its own cell is non-blank.
        For iRow As Integer = rowStart To grid_AssociatedProfile.Rows.Count - 1
            Dim row As Row
            row = grid_AssociatedProfile.Rows(iRow)
            If row("BarCode") <> "" And row("Product") <> "" Then
                SaveSetting(ApplicationTitle, Me.Name, "AssocProduct0" & iRow.ToString, CStr(row("Product")))
            End If
            If row("BarCode") <> "" Then
                Try
                    ' Evaluation entries tagged "[0]", such as the no-evaluation placeholder, are
                    ' not stored. For the rest, getEvalIDFromRow turns the combo text into an ID,
                    ' and any failure is swallowed so that key keeps the blank written above.
                    If row("Evaluation") <> "" And _
                    row("evaluation") <> "<No Evaluation> [0]" And _
                    (row("Evaluation").ToString.Contains("[0]") = False) Then
                        SaveSetting(ApplicationTitle, Me.Name, "AssocEval0" & iRow, CStr(getEvalIDFromRow(CStr(row("Evaluation"))).Value))
                    End If
                Catch ex As Exception
                End Try
            End If
            If row("BarCode") <> "" And CStr(row("BulkDensity")) <> "" Then
                Try
                    SaveSetting(ApplicationTitle, Me.Name, "BulkDensity0" & iRow, CStr(row("BulkDensity")))
                Catch ex As Exception
                End Try
            End If
            If row("BarCode") <> "" And CStr(row("SampleDepthFrom")) <> "" Then
                Try
                    SaveSetting(ApplicationTitle, Me.Name, "AssocDepthFrom0" & iRow, CStr(row("SampleDepthFrom")))
                Catch ex As Exception
                End Try
            End If
            If row("BarCode") <> "" And CStr(row("SampleDepthTo")) <> "" Then
                Try
                    SaveSetting(ApplicationTitle, Me.Name, "AssocDepthTo0" & iRow, CStr(row("SampleDepthTo")))
                Catch ex As Exception
                End Try
            End If
        Next

    End Sub

    ''' <summary>
    ''' Restores product and evaluation only, for the three rows starting at the first non-fixed
    ''' row, reading the same row-index keys that SaveAssociatedProfileSetting writes.
    ''' </summary>
    Private Sub RestoreAssociatedProfileSetting(ByVal grid_AssociatedProfile As C1FlexGrid)

        Dim rowStart As Integer = grid_AssociatedProfile.Rows.Fixed
        For iRow As Integer = rowStart To rowStart + 2
            Dim row As Row
            row = grid_AssociatedProfile.Rows(iRow)
            row("Product") = GetSetting(ApplicationTitle, Me.Name, "AssocProduct0" & iRow.ToString, "")
            Try
                If GetSetting(ApplicationTitle, Me.Name, "AssocEval0" & iRow.ToString, "") <> "" Then
                    ' A stored ID that CInt or getEvaluation cannot handle is ignored, and the
                    ' Evaluation cell keeps its current value.
                    row("Evaluation") = getEvaluation(CInt(GetSetting(ApplicationTitle, Me.Name, "AssocEval0" & iRow.ToString, "")))
                End If
            Catch ex As Exception
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Fills consecutive data rows, one per prelogged child, and binds each row to its child
    ''' through UserData for later editing checks.
    ''' </summary>
    Private Sub displayAssociatedProfile(ByVal grid_AssociatedProfile As C1FlexGrid)

        Dim rowStart As Integer = grid_AssociatedProfile.Rows.Fixed
        ' The total row count includes fixed rows, so with one fixed row there are three data rows
        ' to fill.
        grid_AssociatedProfile.Rows.Count = 4

        For Each prelogChild As LabTestPreloggedChild In Me.m_labTestPreloggedChild
            Dim row As Row
            row = grid_AssociatedProfile.Rows(rowStart)
            row.UserData = prelogChild
            ' Children in edit mode show their stored values. Any other child gets a blank
            ' barcode, with depths and bulk density taken from the saved settings for that row.
            If prelogChild.LabTestPrelogged.EditMode = EditModes.Edit Then
                row("BarCode") = prelogChild.LabTestPrelogged.Barcode
                row("SampleDepthFrom") = prelogChild.LabTestPrelogged.SampleDepthFrom
                row("SampleDepthTo") = prelogChild.LabTestPrelogged.SampleDepthTo
                row("BulkDensity") = prelogChild.LabTestPrelogged.BulkDensity
                row("Product") = getProductCode(prelogChild.LabTestPrelogged.TestTypeID)
                If prelogChild.LabTestPrelogged.EvaluationID.HasValue = True Then
                    row("Evaluation") = getEvaluation(prelogChild.LabTestPrelogged.EvaluationID)
                    ' Looks up the typical yield of the child's evaluation. FirstOrDefault gives
                    ' Nothing when no evaluation matches, and then the TypicalYield cell is left
                    ' as it was.
                    Dim targetYield As String = (From x In _smDB.Evaluations _
                                                Where x.EvaluationID = prelogChild.LabTestPrelogged.EvaluationID _
                                                Select x.TypicalYield).FirstOrDefault
                    If Not targetYield Is Nothing Then
                        row("TypicalYield") = targetYield
                    End If
                End If
                showBarcodeMatchRow(row)
            Else
                row("BarCode") = Nothing
                If GetSetting(ApplicationTitle, Me.Name, "AssocDepthFrom0" & rowStart) <> "" Then
                    row("SampleDepthFrom") = GetSetting(ApplicationTitle, Me.Name, "AssocDepthFrom0" & rowStart)
                Else
                    row("SampleDepthFrom") = Nothing
                End If
                If GetSetting(ApplicationTitle, Me.Name, "AssocDepthTo0" & rowStart) <> "" Then
                    row("SampleDepthTo") = GetSetting(ApplicationTitle, Me.Name, "AssocDepthTo0" & rowStart)
                Else
                    ' When no depth-to was saved, the default from m_labTestPreloggedUtil is used.
                    ' Depth-from is left empty instead.
                    row("SampleDepthTo") = m_labTestPreloggedUtil.DefaultDepthTo
                End If
                If GetSetting(ApplicationTitle, Me.Name, "BulkDensity0" & rowStart) <> "" Then
                    row("BulkDensity") = GetSetting(ApplicationTitle, Me.Name, "BulkDensity0" & rowStart)
                End If
                row("Status") = ""
                row("TypicalYield") = ""
            End If
            rowStart += 1
        Next

        ' Editing rules are applied once after all rows are filled, based on the cell where the
        ' grid cursor sits.
        setAssociatedEditing(grid_AssociatedProfile)

    End Sub


#End Region

#Region "Routines - Farm and Paddock and Location"

    Private Sub displayDetailFarmPaddock()
        ' -- display detail about farm, paddock, season and year

        If m_labTestPreloggedUtil.AttachedLabResult = True Then
            ' -- do not display if this is an attached lab result
            Exit Sub
        End If
        ' Attached lab results show no farm or paddock detail; otherwise the work is passed to the
        ' paddock section routine, which checks the same flag again.
        displayDetailFarmPaddockPaddockSection()

    End Sub

    Private Sub displayDetailFarmPaddockPaddockSection()
        ' -- display detail about  paddock, season and year

        If m_labTestPreloggedUtil.AttachedLabResult = True Then
            ' -- do not display if this is an attached lab result
            Exit Sub
        End If

        ' Each failed precondition calls the reset routine and stops: no paddock, an invalid
        ' growing season year or season, or no season-year record found for m_year and m_seasonID.
        If m_paddock Is Nothing Then
            displayDetailFarmPaddockPaddockSectionReset()
            Exit Sub
        End If

        If validateGrowingSeasonYear() = False Or validateGrowingSeasonSeason() = False Then
            displayDetailFarmPaddockPaddockSectionReset()
            Exit Sub
        End If

        Dim o_seasonYear As New SeasonYear
        If o_seasonYear.getSeasonYear(m_year, m_seasonID) = True Then

        Else
            displayDetailFarmPaddockPaddockSectionReset()
        End If

     End Sub

    Private Sub displayDetailFarmPaddockPaddockSectionReset()


    End Sub

#End Region

#Region "Routines - Evaluation"

    Private Sub displayDetailEvaluation()

        ' With no evaluation loaded, only the typical yield is adjusted.
        If m_evaluation Is Nothing Then
            adjustTypicalYield()
            Exit Sub
        End If

        If DataUtil.isBlank(m_evaluation.TypicalYield) = False Then
        End If
        adjustTypicalYield()

        Dim o_evaluation As New Recommendation.Evaluation(m_evaluation.ID)
        Dim morePagesExist As Boolean = False

    End Sub

    Private Sub adjustTypicalYield()

    End Sub

    ''' <summary>
    ''' pageAdded is passed by reference and shared across successive calls, so only the first model
    ''' that exists gets a visible tab. For example, if models A and B both exist, A's tab is shown
    ''' and sets pageAdded, and B's call then hides its tab.
    ''' </summary>
    Private Sub displayDetailEvaluationAddPage(ByVal evaluation As Recommendation.Evaluation, _
                                                 ByVal evalModel As EvalModels, _
                                                 ByVal TabItem As DevComponents.DotNetBar.TabItem, _
                                                 ByRef pageAdded As Boolean)
        If pageAdded = True Then
            ' -- make sure tab is not visible
            TabItem.Visible = False
            Exit Sub
        End If

        ' -- otherwise, add page as required
        If evaluation.EvalModelExists(evalModel) = True Then
            TabItem.Visible = True
            pageAdded = True
        Else
            TabItem.Visible = False
        End If

    End Sub


    Private Sub displayDetailLocation()

    End Sub

    Private Sub displayDetailLocationReset()

    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' Refreshes combo lists for every Product and Evaluation column. Column names are matched
    ''' without regard to case.
    ''' </summary>
    Private Sub setProducts(ByVal grid_AssociatedProfile As C1FlexGrid)

        For Each c As Column In grid_AssociatedProfile.Cols
            Select Case c.Name.ToLower
                Case "Product".ToLower
                    c.ComboList = listAssociatedProducts("")
                Case "Evaluation".ToLower
                    ' Grids whose name contains "surface" ask listEvaluations for its alternate
                    ' list by passing True.
                    If grid_AssociatedProfile.Name.ToLower.Contains("surface") Then
                        c.ComboList = listEvaluations("", True)
                    Else
                        c.ComboList = listEvaluations("", False)
                    End If
            End Select
        Next


    End Sub

    ''' <summary>
    ''' Acts only on the column under the grid cursor: a Barcode cell is editable unless its bound
    ''' child is an attached lab result, and a Product column gets a fresh list for the current
    ''' laboratory.
    ''' </summary>
    Private Sub setAssociatedEditing(ByVal grid_AssociatedProfile As C1FlexGrid)
        Dim col As C1.Win.C1FlexGrid.Column
        col = grid_AssociatedProfile.Cols(grid_AssociatedProfile.Col)
        Select Case col.Name.ToLower
            Case "Barcode".ToLower
                Dim row As Row
                row = grid_AssociatedProfile.Rows(grid_AssociatedProfile.Row)
                ' Rows with no bound child, such as rows displayAssociatedProfile did not fill,
                ' keep their current editing setting.
                If row Is Nothing Or row.UserData Is Nothing Then
                    Exit Sub
                End If
                col.AllowEditing = Not CType(row.UserData, LabTestPreloggedChild).AttachedLabResult
            Case "Product".ToLower
                col.ComboList = listAssociatedProducts("")
        End Select

    End Sub

#End Region

#Region "Combo"

    ''' <summary>
    ''' Builds a pipe-separated list of active test type codes for the selected laboratory, sorted
    ''' by code, for use as a grid ComboList. It returns an empty string when no laboratory is
    ''' selected.
    ''' </summary>
    Private Function listAssociatedProducts(ByVal defaultValue As String) As String
        ' -- generate combo list of values

        Dim returnList As String
        Dim productSeparator As String = "|"

        Dim filterList As New List(Of TestTypeIDCode(Of Integer, String))
        returnList = ""
        If cboLaboratory.SelectedValue IsNot DBNull.Value And _
    cboLaboratory.SelectedValue IsNot Nothing Then
            ' The selected value is cast to Integer and then to a nullable Integer so it can be
            ' compared with the nullable LabID column.
            filterList = (From x In _smDB.TestTypes _
                           Where x.LabID = CType(CType(cboLaboratory.SelectedValue, Integer), Integer?) _
                               And x.Active = True _
                           Order By x.Code _
                           Select New TestTypeIDCode(Of Integer, String)(x.TestTypeID, x.Code)).ToList
            If filterList.Count > 0 Then
                For Each ser As TestTypeIDCode(Of Integer, String) In filterList
                    If returnList = "" Then
                        ' Codes that are Nothing are skipped only while the list is still empty;
                        ' once a code has been added, each later code is appended after a
                        ' separator.
                        If ser.Code Is Nothing = False Then
                            returnList = ser.Code.ToString
                        End If
                    Else
                        returnList &= productSeparator & ser.Code.ToString
                    End If
                Next
            End If
        End If

        ' With default "X" and codes "A" and "B", the result is "X|A|B"; with default "X" and no
        ' codes, it is "X|". An empty default returns the codes as they are, for example "A|B".
        If defaultValue <> "" Then
            ' -- leading padding of product separator so that blank is always an choice ( by choosing leading separator)
            If returnList <> "" Then
                returnList = defaultValue & productSeparator & returnList
            Else
                returnList = defaultValue & productSeparator
            End If
        End If

        listAssociatedProducts = returnList

    End Function

    ''' <summary>
    ''' Each LoadCombo overload passes its arguments to m_dataUtil.populateCombo with an ascending
    ''' sort. When that returns False, it shows the combo name, the table and m_dataUtil.lastError
    ''' in a message box instead of raising an error.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal myCriteria As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If m_dataUtil.populateCombo(Table, Combo, myCriteria, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, False, False) = False Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        ' This overload sorts on the fixed "Description" column.
        If m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) = False Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If m_dataUtil.populateCombo(Combo, Table, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True) = False Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal whereColumn As String, ByVal whereID As Long, ByVal ColID As String, ByVal ColDesc As String)
        ' This overload limits the rows to those where whereColumn equals whereID.
        If m_dataUtil.populateCombo(Combo, Table, whereColumn, whereID, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True) = False Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Places a read-only text box showing the given value over the combo, with the same size,
    ''' position and tab index. It adds the box to the combo's parent and hides the combo, then
    ''' returns the box so the caller can keep a reference to it.
    ''' </summary>
    Private Function MakeTextBoxFromComboBox(ByVal combo As ComboBox, ByVal value As String) As TextBox
        Dim txt As New TextBox
        txt.Size = combo.Size
        txt.Location = combo.Location
        txt.ReadOnly = True
        txt.Text = value
        txt.TabIndex = combo.TabIndex
        combo.Parent.Controls.Add(txt)
        combo.Visible = False
        Return txt
    End Function

#End Region

End Class
