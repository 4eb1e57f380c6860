' Fills the sugar-crop combo boxes and the selected-paddock list of the evaluation wizard,
' preselecting each from the prelogged lab test held by m_labTestPreloggedUtil. Reference lists
' come from one LINQ data context and go through PopulateSugarCombo with a placeholder caption.
' The yes/no and application-rate combos are bound to DataTables built here with ID and
' Description columns. The util's LabTestPrelogged, Organisation and Farm are read directly, so
' they must be set before LoadSugarCombos runs.
Imports System.Linq.Expressions
Imports SoilMate.Linq
Imports System.Data.SqlClient
Imports SoilMate.ExceptionManagement
Imports WABroadacre.Linq
Imports SoilMate.LabTest


Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

#Region " Sugar Combos "


    ''' <summary>
    ''' Each reference query is projected to an anonymous type with ID and Description, so every
    ''' list reaches PopulateSugarCombo in the same shape; the third argument is the ID to preselect
    ''' and the fourth is the placeholder text.
    ''' </summary>
    Private Sub LoadSugarCombos()

        ' One context serves every query below.
        Dim ctx As New SoilMate_LinqDataContext(g_connectionString)

        PopulateSugarCombo((From x In ctx.Ref_SugarDistricts Order By x.DistrictName Select New With {.ID = x.SugarDistrictID, .Description = x.DistrictName}).ToList, combo_District, Data.DataUtil.convInteger(Me.m_labTestPreloggedUtil.LabTestPrelogged.DistrictID, 0), "[Select]")

        PopulateSugarCombo((From x In ctx.Ref_Sugar_CropClasses Order By x.Description Select New With {.ID = x.Sugar_CropClassID, .Description = x.Description}).ToList, Combo_CropClass, Data.DataUtil.convInteger(Me.m_labTestPreloggedUtil.LabTestPrelogged.CropClassID, 0), "[Select]")

        PopulateSugarCombo((From x In ctx.Ref_Sugar_PlantTypes Order By x.Description Select New With {.ID = x.Sugar_PlantTypeID, .Description = x.Description}).ToList, Combo_PlantType, Data.DataUtil.convInteger(Me.m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID, 0), "[Select]")
        PopulateSugarCombo((From x In ctx.Ref_Sugar_LegumeCrops Order By x.Description Select New With {.ID = x.Sugar_LegumeCropID, .Description = x.Description}).ToList, Combo_LegumeCrop, Data.DataUtil.convInteger(Me.m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID, 0), "[Select]")

        ' Harvested choices are built here rather than read from a table: value 0 shows "No" and 1
        ' shows "Yes".
        Dim dtCB0 As New DataTable
        dtCB0.Columns.Add("ID", GetType(Integer))
        dtCB0.Columns.Add("Description", GetType(String))

        Dim drNew As DataRow
        drNew = dtCB0.NewRow
        drNew.Item("ID") = 0
        drNew.Item("Description") = "No"
        dtCB0.Rows.Add(drNew)
        dtCB0.AcceptChanges()

        drNew = dtCB0.NewRow
        drNew.Item("ID") = 1
        drNew.Item("Description") = "Yes"
        dtCB0.Rows.Add(drNew)
        dtCB0.AcceptChanges()

        Combo_Harvested.DataSource = dtCB0
        Combo_Harvested.ValueMember = "ID"
        Combo_Harvested.DisplayMember = "Description"

        ' GetValueOrDefault turns a Nothing flag into False, so an unset harvested value shows as
        ' "No".
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested.GetValueOrDefault Then
            Combo_Harvested.SelectedValue = 1
        Else
            Combo_Harvested.SelectedValue = 0
        End If


        ' The caption joins description and rate with no space, so description "Low" with rate 5
        ' shows as "Low(5)"; rows are ordered by rate, not by caption.
        PopulateSugarCombo((From x In ctx.Ref_Sugar_DryMass_Rates Order By x.DryMassRate Select New With {.ID = x.Sugar_DryMass_RateID, .Description = String.Concat(x.Description, "(", x.DryMassRate.ToString, ")")}).ToList, Combo_DryMassRating, Data.DataUtil.convInteger(Me.m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID, 0), "[Select]")

        ' Irrigation uses the same 0/1 No/Yes layout as Harvested, bound to its own table.
        Dim dtCB As New DataTable
        dtCB.Columns.Add("ID", GetType(Integer))
        dtCB.Columns.Add("Description", GetType(String))

        Dim drNew2 As DataRow
        drNew2 = dtCB.NewRow
        drNew2.Item("ID") = 0
        drNew2.Item("Description") = "No"
        dtCB.Rows.Add(drNew2)
        dtCB.AcceptChanges()

        drNew2 = dtCB.NewRow
        drNew2.Item("ID") = 1
        drNew2.Item("Description") = "Yes"
        dtCB.Rows.Add(drNew2)
        dtCB.AcceptChanges()

        Combo_Irrigation.DataSource = dtCB
        Combo_Irrigation.ValueMember = "ID"
        Combo_Irrigation.DisplayMember = "Description"

        If Me.m_labTestPreloggedUtil.LabTestPrelogged.Irrigation.GetValueOrDefault Then
            Combo_Irrigation.SelectedValue = 1
        Else
            Combo_Irrigation.SelectedValue = 0
        End If

        ' By-products are ordered by ID and use "[None]" as the placeholder, unlike the other
        ' reference lists.
        PopulateSugarCombo((From x In ctx.Ref_Sugar_MillByProducts Order By x.Sugar_MillByProductID Select New With {.ID = x.Sugar_MillByProductID, .Description = x.Description}).ToList, combo_MillByProduct, Data.DataUtil.convInteger(Me.m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID, 0), "[None]")

        Dim dtCB2 As New DataTable
        dtCB2.Columns.Add("ID", GetType(Integer))
        dtCB2.Columns.Add("Description", GetType(String))

        Dim drNew3 As DataRow
        drNew3 = dtCB2.NewRow
        drNew3.Item("ID") = 0
        drNew3.Item("Description") = "[Select]"
        dtCB2.Rows.Add(drNew3)
        dtCB2.AcceptChanges()

        ' Each band's ID is its upper bound, so "100 - 200" has value 200; the stored rate selects
        ' a band only when it equals 0, 100, 200 or 300, and a value such as 150 matches no row.
        drNew3 = dtCB2.NewRow
        drNew3.Item("ID") = 100
        drNew3.Item("Description") = "< 100"
        dtCB2.Rows.Add(drNew3)
        dtCB2.AcceptChanges()

        drNew3 = dtCB2.NewRow
        drNew3.Item("ID") = 200
        drNew3.Item("Description") = "100 - 200"
        dtCB2.Rows.Add(drNew3)
        dtCB2.AcceptChanges()

        drNew3 = dtCB2.NewRow
        drNew3.Item("ID") = 300
        drNew3.Item("Description") = "200 - 300"
        dtCB2.Rows.Add(drNew3)
        dtCB2.AcceptChanges()

        Combo_MillByProductRate.DataSource = dtCB2
        Combo_MillByProductRate.ValueMember = "ID"
        Combo_MillByProductRate.DisplayMember = "Description"

        Combo_MillByProductRate.SelectedValue = Data.DataUtil.convInteger(Me.m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate, 0)


        ' Farms are limited to the current organisation, and the preselected farm comes from the
        ' util's Farm rather than from the prelogged test.
        PopulateSugarCombo((From x In ctx.Farms Where x.OrganisationID = Me.m_labTestPreloggedUtil.Organisation.ID Order By x.FarmName Select New With {.ID = x.FarmID, .Description = x.FarmName}), cboFarm, m_labTestPreloggedUtil.Farm.ID, "[Select]")

        ' Paddock IDs are read first so that the next query can filter with Contains over a plain
        ' list.
        Dim currentPaddocksIDs = (From y In ctx.LabTestPreloggedPaddocks Where y.LabTestPreloggedID = Me.m_labTestPreloggedUtil.LabTestPrelogged.ID Select y.PaddockID).ToList

        ' With no linked paddocks the second query is skipped and nothing is added.
        If currentPaddocksIDs.Count > 0 Then
            ' Each name carries its farm in brackets, so paddock "Block 3" on farm "Riverside"
            ' shows as "Block 3 (Riverside)", which separates same-named paddocks on different
            ' farms.
            Dim paddockList = (From x In ctx.Paddocks Where currentPaddocksIDs.Contains(x.PaddockID) Select New With {.PaddockID = x.PaddockID, .PaddockName = String.Concat(x.PaddockName, " (", x.Farm.FarmName, ")")}).ToList


            For Each paddock In paddockList
                lbxSelectedPaddocks.Items.Add(New ValueAndText(paddock.PaddockID, paddock.PaddockName))
            Next

        End If

    End Sub


#End Region

End Class
