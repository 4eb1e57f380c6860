' Fills the sugarcane combo boxes on the evaluation parameter form and preselects each one from
' the matching nullable field of the prelogged lab test held by m_labTestPreloggedUtil. Lists read
' from the _smDB reference tables go through PopulateSugarCombo with a placeholder text. The
' Yes/No and application-rate lists are built in memory as DataTables with the same ID and
' Description columns and bound directly. The legume and mill by-product values also switch
' dependent controls on or off through the enable helpers. Both _smDB and the prelogged lab test
' must be set before this runs, since each is dereferenced without a check.
Imports DevComponents.DotNetBar
Imports SoilMate.LabTest
Imports SoilMate.Linq


Partial Public Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form

    Private Sub loadSugarcaneCombos()
        ' Reused for every database-backed combo and reassigned before each call, so no earlier
        ' combo's ID carries over.
        Dim _id As Integer

        ' Each reference query projects to an anonymous ID/Description pair, so one helper can
        ' bind every list the same way.
        Dim c = (From x In _smDB.Ref_SugarDistricts Order By x.DistrictName Select New With {.ID = x.SugarDistrictID, .Description = x.DistrictName}).ToList
        ' When the stored field has no value, 0 is passed instead.
        If (m_labTestPreloggedUtil.LabTestPrelogged.DistrictID.HasValue) Then
            _id = m_labTestPreloggedUtil.LabTestPrelogged.DistrictID.Value
        Else
            _id = 0
        End If
        PopulateSugarCombo(c, combo_District, _id, "[Select]")

        Dim d = (From x In _smDB.Ref_Sugar_CropClasses Order By x.Description Select New With {.ID = x.Sugar_CropClassID, .Description = x.Description}).ToList
        If (m_labTestPreloggedUtil.LabTestPrelogged.CropClassID.HasValue) Then
            _id = m_labTestPreloggedUtil.LabTestPrelogged.CropClassID.Value
        Else
            _id = 0
        End If
        PopulateSugarCombo(d, Combo_CropClass, _id, "[Select]")

        Dim e = (From x In _smDB.Ref_Sugar_PlantTypes Order By x.Description Select New With {.ID = x.Sugar_PlantTypeID, .Description = x.Description}).ToList
        If (m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID.HasValue) Then
            _id = m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID.Value
        Else
            _id = 0
        End If
        PopulateSugarCombo(e, Combo_PlantType, _id, "[Select]")

        Dim cbo = (From x In _smDB.Ref_Sugar_LegumeCrops Order By x.Description Select New With {.ID = x.Sugar_LegumeCropID, .Description = x.Description}).ToList
        If (m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID.HasValue) Then
            _id = m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID.Value
        Else
            _id = 0
        End If
        PopulateSugarCombo(cbo, Combo_LegumeCrop, _id, "[Select]")

        ' When no legume crop is stored, the enable state of the legume, harvested and dry-mass
        ' controls is left untouched.
        If (m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID.HasValue) Then
            ' The Integer ID is converted to Boolean here, so any nonzero ID enables the three
            ' groups. For example, 3 enables them and 0 disables them.
            If (m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID) Then
                enableLegume(True)
                enableHarvested(True)
                enableDryMassRating(True)
            Else
                enableLegume(False)
                enableHarvested(False)
                enableDryMassRating(False)
            End If
        End If

        ' IDs 0 and 1 stand for the Boolean LegumeCropHarvested, so it maps to SelectedValue by a
        ' simple True→1, False→0 choice.
        Dim dt_Harvested As New DataTable
        Dim dr As DataRow
        dt_Harvested.Columns.Add("ID", GetType(Integer))
        dt_Harvested.Columns.Add("Description", GetType(String))

        dr = dt_Harvested.NewRow
        dr("ID") = 0
        dr("Description") = "No"
        dt_Harvested.Rows.Add(dr)
        dt_Harvested.AcceptChanges()

        dr = dt_Harvested.NewRow
        dr("ID") = 1
        dr("Description") = "Yes"
        dt_Harvested.Rows.Add(dr)
        dt_Harvested.AcceptChanges()

        Combo_Harvested.DataSource = dt_Harvested
        Combo_Harvested.ValueMember = "ID"
        Combo_Harvested.DisplayMember = "Description"

        ' With no stored value, no selection is forced and the combo keeps whatever the binding
        ' selects by default.
        If (m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested.HasValue) Then
            If (m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested) Then
                Combo_Harvested.SelectedValue = 1
            Else
                Combo_Harvested.SelectedValue = 0
            End If
        End If

        ' Sorted by the numeric rate rather than the text, and each rate is shown after its
        ' description in parentheses.
        Dim cbo_dryMassRate = (From x In _smDB.Ref_Sugar_DryMass_Rates Order By x.DryMassRate Select New With {.ID = x.Sugar_DryMass_RateID, .Description = x.Description & "(" & x.DryMassRate.ToString & ")"}).ToList
        If (m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID.HasValue) Then
            _id = m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID.Value
        Else
            _id = 0
        End If
        PopulateSugarCombo(cbo_dryMassRate, Combo_DryMassRating, _id, "[Select]")


        ' Same 0/1 Yes/No layout as the harvested list, mapped from the Boolean Irrigation field.
        Dim dt_Irrigation As New DataTable
        dt_Irrigation.Columns.Add("ID", GetType(Integer))
        dt_Irrigation.Columns.Add("Description", GetType(String))

        dr = dt_Irrigation.NewRow
        dr("ID") = 0
        dr("Description") = "No"
        dt_Irrigation.Rows.Add(dr)
        dt_Irrigation.AcceptChanges()

        dr = dt_Irrigation.NewRow
        dr("ID") = 1
        dr("Description") = "Yes"
        dt_Irrigation.Rows.Add(dr)
        dt_Irrigation.AcceptChanges()

        Combo_Irrigation.DataSource = dt_Irrigation
        Combo_Irrigation.ValueMember = "ID"
        Combo_Irrigation.DisplayMember = "Description"

        If (m_labTestPreloggedUtil.LabTestPrelogged.Irrigation.HasValue) Then
            If (m_labTestPreloggedUtil.LabTestPrelogged.Irrigation) Then
                Combo_Irrigation.SelectedValue = 1
            Else
                Combo_Irrigation.SelectedValue = 0
            End If
        End If

        ' Ordered by ID rather than description, and the placeholder reads "[None]" instead of
        ' "[Select]".
        Dim cboByproduct = (From x In _smDB.Ref_Sugar_MillByProducts Order By x.Sugar_MillByProductID Select New With {.ID = x.Sugar_MillByProductID, .Description = x.Description}).ToList
        If (m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID.HasValue) Then
            _id = m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID.Value
        Else
            _id = 0
        End If
        PopulateSugarCombo(cboByproduct, combo_millbyproduct, _id, "[None]")

        Dim dt_Mill As New DataTable
        Dim drMill As DataRow
        dt_Mill.Columns.Add("ID", GetType(Integer))
        dt_Mill.Columns.Add("Description", GetType(String))

        ' ID 0 is the placeholder row. Each other ID is the upper bound of its band, so 200 stands
        ' for "100 - 200".
        drMill = dt_Mill.NewRow
        drMill("ID") = 0
        drMill("Description") = "[Select]"
        dt_Mill.Rows.Add(drMill)
        dt_Mill.AcceptChanges()

        drMill = dt_Mill.NewRow
        drMill("ID") = 100
        drMill("Description") = "< 100"
        dt_Mill.Rows.Add(drMill)
        dt_Mill.AcceptChanges()

        drMill = dt_Mill.NewRow
        drMill("ID") = 200
        drMill("Description") = "100 - 200"
        dt_Mill.Rows.Add(drMill)
        dt_Mill.AcceptChanges()

        drMill = dt_Mill.NewRow
        drMill("ID") = 300
        drMill("Description") = "200 - 300"
        dt_Mill.Rows.Add(drMill)
        dt_Mill.AcceptChanges()

        Combo_MillByProductRate.DataSource = dt_Mill
        Combo_MillByProductRate.ValueMember = "ID"
        Combo_MillByProductRate.DisplayMember = "Description"

        ' The stored rate is used directly as the value to select, so only 0, 100, 200 or 300
        ' match a row.
        If (m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate.HasValue) Then
            Combo_MillByProductRate.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate
        End If

        ' The rate control depends only on whether a by-product ID is stored, not on which one, so
        ' a stored 0 still enables it.
        If (m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID.HasValue) Then
            enableAppRate(True)
        Else
            enableAppRate(False)
        End If

        ' Only farms whose organisation ID equals m_tradingNameID are listed. The query has no
        ' ToList, so it is handed to the helper unevaluated.
        Dim farms = From x In _smDB.Farms Where x.Organisation.OrganisationID = Me.m_tradingNameID Order By x.FarmName Select New With {.ID = x.FarmID, .Description = x.FarmName}
        ' Preselects m_farmID directly rather than a lab-test field.
        PopulateSugarCombo(farms, cboFarm, m_farmID, "[Select]")

    End Sub


End Class
