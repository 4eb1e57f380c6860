' Fills the combo boxes on the purchase order detail form. loadSugarcaneCombos reads reference
' lists through _smDB and builds small in-memory tables for yes/no and rate choices. It then
' either restores selections from m_POItem.SugarcaneData or sets defaults, and enables or disables
' the dependent controls to match. The LoadCombo overloads and LoadComboPlus hand a combo, a table
' name and a selected ID to m_dataUtil.populateCombo, and show a warning with its lastError when
' it returns False. The Closing handler saves form settings and then clears m_dataUtil, so these
' loaders only work while the form is open.
Imports SoilMate.Data.PurchaseOrder

Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

#Region "Comboboxes"
    ''' <summary>
    ''' Each reference list is read into a list before any combo is filled. Districts, crop classes,
    ''' plant types and legume crops are sorted by name. Dry mass rates are sorted by the rate
    ''' itself. Mill by-products are sorted by their ID.
    ''' </summary>
    Private Sub loadSugarcaneCombos()
        ' Reused for every combo; 0 stands for "nothing chosen" and makes PopulateSugarCombo show
        ' the placeholder text passed with it.
        Dim selected As Integer = 0
        Dim myItemsQuery = From myItem In _smDB.Ref_SugarDistricts Order By myItem.DistrictName
                         Select ID = myItem.SugarDistrictID, _
                                Description = myItem.DistrictName
        Dim myItemList = myItemsQuery.ToList

        Dim myItemsQuery2 = From myItem In _smDB.Ref_Sugar_CropClasses Order By myItem.Description
                 Select ID = myItem.Sugar_CropClassID, _
                        Description = myItem.Description
        Dim myItemList2 = myItemsQuery2.ToList

        Dim myItemsQuery3 = From myItem In _smDB.Ref_Sugar_PlantTypes Order By myItem.Description
                 Select ID = myItem.Sugar_PlantTypeID, _
                        Description = myItem.Description
        Dim myItemList3 = myItemsQuery3.ToList

        Dim myItemsQuery4 = From myItem In _smDB.Ref_Sugar_LegumeCrops Order By myItem.Description
                 Select ID = myItem.Sugar_LegumeCropID, _
                        Description = myItem.Description
        Dim myItemList4 = myItemsQuery4.ToList

        ' ID 0 is "No" and ID 1 is "Yes", so a stored Boolean maps onto SelectedValue as 0 or 1
        ' further down.
        Dim myTable As New DataTable
        myTable.Columns.Add("ID", GetType(Integer))
        myTable.Columns.Add("Description", GetType(String))
        Dim myRow As DataRow = myTable.NewRow
        myRow("ID") = 0
        myRow("Description") = "No"
        myTable.Rows.Add(myRow)
        myTable.AcceptChanges()
        myRow = myTable.NewRow
        myRow("ID") = 1
        myRow("Description") = "Yes"
        myTable.Rows.Add(myRow)
        myTable.AcceptChanges()
        Combo_Harvested.DataSource = myTable
        Combo_Harvested.ValueMember = "ID"
        Combo_Harvested.DisplayMember = "Description"

        ' The shown text joins description and rate with no space, e.g. description "X" and rate 3
        ' give "X(3)".
        Dim myItemsQuery5 = From myItem In _smDB.Ref_Sugar_DryMass_Rates Order By myItem.DryMassRate
                 Select ID = myItem.Sugar_DryMass_RateID, _
                        Description = myItem.Description & "(" & myItem.DryMassRate.ToString & ")"
        Dim myItemList5 = myItemsQuery5.ToList

        ' This is a second table with the same rows rather than the first one reused. Two combos
        ' bound to one DataTable in the same BindingContext share a position, so choosing in one
        ' would change the other.
        Dim myTable2 As New DataTable
        myTable2.Columns.Add("ID", GetType(Integer))
        myTable2.Columns.Add("Description", GetType(String))
        Dim myRow2 As DataRow = myTable2.NewRow
        myRow2("ID") = 0
        myRow2("Description") = "No"
        myTable2.Rows.Add(myRow2)
        myTable2.AcceptChanges()
        myRow2 = myTable2.NewRow
        myRow2("ID") = 1
        myRow2("Description") = "Yes"
        myTable2.Rows.Add(myRow2)
        myTable2.AcceptChanges()
        Combo_Irrigation.DataSource = myTable2
        Combo_Irrigation.ValueMember = "ID"
        Combo_Irrigation.DisplayMember = "Description"

        Dim myItemsQuery6 = From myItem In _smDB.Ref_Sugar_MillByProducts Order By myItem.Sugar_MillByProductID
                 Select ID = myItem.Sugar_MillByProductID, _
                        Description = myItem.Description
        Dim myItemList6 = myItemsQuery6.ToList

        ' Reassigning myTable leaves Combo_Harvested bound to its old table. The rate IDs are
        ' upper bounds: 100 for "< 100", 200 for "100 - 200", 300 for "200 - 300". 0 is the
        ' placeholder.
        myTable = New DataTable
        myTable.Columns.Add("ID", GetType(Integer))
        myTable.Columns.Add("Description", GetType(String))
        myRow = myTable.NewRow
        myRow("ID") = 0
        myRow("Description") = "[Select]"
        myTable.Rows.Add(myRow)
        myTable.AcceptChanges()
        myRow = myTable.NewRow
        myRow("ID") = 100
        myRow("Description") = "< 100"
        myTable.Rows.Add(myRow)
        myTable.AcceptChanges()
        myRow = myTable.NewRow
        myRow("ID") = 200
        myRow("Description") = "100 - 200"
        myTable.Rows.Add(myRow)
        myTable.AcceptChanges()
        myRow = myTable.NewRow
        myRow("ID") = 300
        myRow("Description") = "200 - 300"
        myTable.Rows.Add(myRow)
        myTable.AcceptChanges()
        Combo_MillByProductRate.DataSource = myTable
        Combo_MillByProductRate.ValueMember = "ID"
        Combo_MillByProductRate.DisplayMember = "Description"

        ' Walks from the PO item's paddock section through management zone and paddock to its
        ' farm, giving at most that farm's ID and name. The query is not run here; it is passed on
        ' unexecuted and only used in the branch without sugarcane data.
        Dim myItemsQuery7 = From myItem In _smDB.PaddockSections Where myItem.PaddockSectionID = m_POItem.PaddockSectionID _
                            Order By myItem.ManagementZone.Paddock.Farm.FarmName
            Select ID = myItem.ManagementZone.Paddock.FarmID, _
                   Description = myItem.ManagementZone.Paddock.Farm.FarmName

        If Not m_POItem.SugarcaneData Is Nothing Then
            With m_POItem.SugarcaneData
                ' A missing ID becomes 0, so the combo falls back to "[Select]".
                If .DistrictID.HasValue Then selected = CInt(.DistrictID) Else selected = 0
                PopulateSugarCombo(myItemList, combo_District, selected, "[Select]")

                If .CropClassID.HasValue Then selected = CInt(.CropClassID) Else selected = 0
                PopulateSugarCombo(myItemList2, Combo_CropClass, selected, "[Select]")

                If .PlantTypeID.HasValue Then selected = CInt(.PlantTypeID) Else selected = 0
                PopulateSugarCombo(myItemList3, Combo_PlantType, selected, "[Select]")

                If .LegumeCropID.HasValue Then selected = CInt(.LegumeCropID) Else selected = 0
                PopulateSugarCombo(myItemList4, Combo_LegumeCrop, selected, "[Select]")
                ' CBool of an ID is True for any nonzero ID, so picking a legume crop enables the
                ' legume, harvested and dry mass controls, and an ID of 0 disables them. With no
                ' value, their state is left untouched.
                If .LegumeCropID.HasValue Then
                    If CBool(.LegumeCropID) Then
                        enableLegume(True)
                        enableHarvested(True)
                        enableDryMassRating(True)
                    Else
                        enableLegume(False)
                        enableHarvested(False)
                        enableDryMassRating(False)
                    End If
                End If
                ' A null CropHarvested leaves the combo on whatever row binding selected.
                If .CropHarvested.HasValue Then
                    If CBool(.CropHarvested) Then
                        Combo_Harvested.SelectedValue = 1
                    Else
                        Combo_Harvested.SelectedValue = 0
                    End If
                End If
                If .DryMassRateID.HasValue Then selected = CInt(.DryMassRateID) Else selected = 0
                PopulateSugarCombo(myItemList5, Combo_DryMassRating, selected, "[Select]")
                If .Irrigation.HasValue Then
                    If CBool(.Irrigation) Then
                        Combo_Irrigation.SelectedValue = 1
                    Else
                        Combo_Irrigation.SelectedValue = 0
                    End If
                End If
                If .MillByProductID.HasValue Then selected = CInt(.MillByProductID) Else selected = 0
                ' Mill by-product uses "[None]" rather than "[Select]". The rate combo below is
                ' enabled whenever MillByProductID has any value, including 0.
                PopulateSugarCombo(myItemList6, combo_millbyproduct, selected, "[None]")
                If .MillByProductAppRate.HasValue Then
                    ' The stored rate must be one of 0, 100, 200 or 300 to match a row of the rate
                    ' table.
                    Combo_MillByProductRate.SelectedValue = .MillByProductAppRate
                End If
                If .MillByProductID.HasValue Then
                    enableAppRate(True)
                Else
                    enableAppRate(False)
                End If
            End With
        Else
            ' New data: every list starts at its placeholder, both yes/no combos start at "No",
            ' the dependent controls start disabled, and only this branch fills the farm combo.
            PopulateSugarCombo(myItemList, combo_District, 0, "[Select]")
            PopulateSugarCombo(myItemList2, Combo_CropClass, 0, "[Select]")
            PopulateSugarCombo(myItemList3, Combo_PlantType, 0, "[Select]")
            PopulateSugarCombo(myItemList4, Combo_LegumeCrop, 0, "[Select]")

            enableLegume(False)
            enableHarvested(False)
            enableDryMassRating(False)
            Combo_Harvested.SelectedValue = 0

            PopulateSugarCombo(myItemList5, Combo_DryMassRating, 0, "[Select]")
            Combo_Irrigation.SelectedValue = 0
            PopulateSugarCombo(myItemList6, combo_millbyproduct, 0, "[None]")

            enableAppRate(False)

            PopulateSugarCombo(myItemsQuery7, cboFarm, 0, "[Select]")
        End If
    End Sub


    Private Sub prepCombos()
        ' Five arguments select the overload taking an ID column and a display column, sorted
        ' ascending, with the PO item's SeasonID preselected.
        LoadCombo(cboSeason, "Ref_Season", m_POItem.SeasonID, "SeasonID", "Description")
    End Sub

    Private Sub frmPurchaseOrderDetail_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SaveFormSettings(Me, "")
        ' Cleared after saving settings; any later call to a LoadCombo overload would use a null
        ' m_dataUtil.
        m_dataUtil = Nothing
    End Sub


    ''' <summary>
    ''' Sorts by OrderByCol ascending. A False return from populateCombo is reported to the user but
    ''' not thrown, so loading continues with the combo left as populateCombo left it.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal OrderByCol As String)
        If Not m_dataUtil.populateCombo(Combo, Table, OrderByCol, _
                Data.SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & _
                             m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub


    ''' <summary>
    ''' Restricts rows to those whose WhereCol equals WhereID, using ColID for values and ColDisp
    ''' for text. Its last flag is False, where the four-argument LoadCombo passes True.
    ''' </summary>
    Private Sub LoadComboPlus(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object, _
                          ByVal WhereCol As String, ByVal WhereID As Long, ByVal ColID As String, ByVal ColDisp As String)
        If Not m_dataUtil.populateCombo(Combo, Table, WhereCol, _
                WhereID, ColID, ColDisp, "", _
                Data.SortSequences.Ascending, SelectedID, False) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & _
                             m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

#End Region

#Region "SeasonYear"
    ''' <summary>
    ''' Shows a list of season years. On OK it reloads the chosen record by its ID in Edit mode and
    ''' copies its season and growing year into m_seasonID and m_year. On any other result the
    ''' fields are unchanged.
    ''' </summary>
    Private Sub button_SeasonYearSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mySeasonYear As New SoilMate.Data.SeasonYear

        Dim myFrmListsel As New frmListSelection(mySeasonYear, Nothing, Nothing, False)

        If myFrmListsel.ShowDialog = Windows.Forms.DialogResult.OK Then
            mySeasonYear.loadDetail(SoilMate.Data.EditModes.Edit, CLng(myFrmListsel.ID))
            m_seasonID = mySeasonYear.SeasonID
            m_year = mySeasonYear.GrowingYear
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' whatever the result.
        myFrmListsel.Dispose()
    End Sub
#End Region

#Region "Load Combo Overloads"
    ''' <summary>
    ''' Filters with a raw criteria string. This populateCombo call takes the table before the combo
    ''' and ends with two False flags.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, _
                          ByVal myCriteria As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Table, Combo, myCriteria, ColID, ColDesc, "", _
                                        Data.SortSequences.Ascending, SelectedID, False, False) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & _
                             m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub


    ''' <summary>
    ''' Always sorts ascending on the "Description" column.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        If Not m_dataUtil.populateCombo(Combo, Table, "Description", _
                Data.SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & _
                             m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub


    ''' <summary>
    ''' Like the criteria overload but unfiltered, with ColID as value and ColDesc as display.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Combo, Table, ColID, ColDesc, "", _
                Data.SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & _
                             m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

#End Region


End Class
