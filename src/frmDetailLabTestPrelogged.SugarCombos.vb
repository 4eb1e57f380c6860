' Fills the sugar-cane section of the prelogged lab test form with lookup choices and selects the
' values already stored on the record held by m_labTestPreloggedUtil. District, crop class, plant
' type, legume crop, dry-mass rate and mill by-product lists come from reference tables through
' one LINQ data context. Each list is handed to PopulateSugarCombo with the record's stored ID, or
' 0 when that ID is unset. Harvested, irrigation and application-rate lists are built in memory as
' small ID/Description tables. The legume and by-product values also switch related controls on or
' off, and the paddock list is loaded last.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports SoilMate.Reports.rptLabTestFertResultsTotal
Imports SoilMate.Reports.rptLabTestFertResultsByType
Imports SoilMate.Reports.rptLabTestFertResultsByFarm
Imports SoilMate.ImportSample
Imports System.Linq
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports C1.Win.C1InputPanel.FormatHandlers
Partial Public Class frmDetailLabTestPrelogged
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run only after m_labTestPreloggedUtil.LabTestPrelogged is set, because every combo
    ''' reads its starting value from that record.
    ''' </summary>
    Private Sub LoadSugarCombos()
        ' The queries below are deferred, so each one runs against this context only when ToList
        ' is called on it.
        Dim dc As New Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim id As Integer = 0
        Dim qButton = From x In dc.Ref_SugarDistricts Order By x.DistrictName Select New With {.ID = x.SugarDistrictID, .Description = x.DistrictName}
        Dim qCropClass = From x In dc.Ref_Sugar_CropClasses Order By x.Description Select New With {.ID = x.Sugar_CropClassID, .Description = x.Description}
        Dim qPlantType = From x In dc.Ref_Sugar_PlantTypes Order By x.Description Select New With {.ID = x.Sugar_PlantTypeID, .Description = x.Description}
        Dim qLegume = From x In dc.Ref_Sugar_LegumeCrops Order By x.Description Select New With {.ID = x.Sugar_LegumeCropID, .Description = x.Description}
        Dim dt As DataTable
        Dim dr As DataRow

        ' The same id variable is reused for every combo, so each branch sets it again. A null ID
        ' becomes 0, which PopulateSugarCombo receives along with the "[Select]" placeholder text.
        If m_labTestPreloggedUtil.LabTestPrelogged.DistrictID IsNot Nothing Then
            id = m_labTestPreloggedUtil.LabTestPrelogged.DistrictID
        Else
            id = 0
        End If
        PopulateSugarCombo(qButton.ToList, combo_District, id, "[Select]")

        If m_labTestPreloggedUtil.LabTestPrelogged.CropClassID IsNot Nothing Then
            id = m_labTestPreloggedUtil.LabTestPrelogged.CropClassID
        Else
            id = 0
        End If
        PopulateSugarCombo(qCropClass.ToList, Combo_CropClass, id, "[Select]")

        If m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID IsNot Nothing Then
            id = m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID
        Else
            id = 0
        End If
        PopulateSugarCombo(qPlantType.ToList, Combo_PlantType, id, "[Select]")

        If m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID IsNot Nothing Then
            id = m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID
        Else
            id = 0
        End If
        PopulateSugarCombo(qLegume.ToList, Combo_LegumeCrop, id, "[Select]")

        ' Legume-related controls change state only when LegumeCropID has a value. A null ID
        ' leaves them as they were, while a stored 0 turns the legume, harvested and dry-mass
        ' controls off.
        If m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID IsNot Nothing Then
            If m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID <> 0 Then
                enableLegume(True)
                enableHarvested(True)
                enableDryMassRating(True)
            Else
                enableLegume(False)
                enableHarvested(False)
                enableDryMassRating(False)
            End If
        End If

        ' Harvested uses a two-row table that maps No to 0 and Yes to 1. A stored True becomes
        ' SelectedValue 1 and False becomes 0, while a null value leaves the combo's default
        ' selection.
        dt = New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Description", GetType(String))
        dr = dt.NewRow
        dr("ID") = 0
        dr("Description") = "No"
        dt.Rows.Add(dr)
        dt.AcceptChanges()
        dr = dt.NewRow
        dr("ID") = 1
        dr("Description") = "Yes"
        dt.Rows.Add(dr)
        dt.AcceptChanges()
        Combo_Harvested.DataSource = dt
        Combo_Harvested.ValueMember = "ID"
        Combo_Harvested.DisplayMember = "Description"
        If m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested IsNot Nothing Then
            If m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested = True Then
                Combo_Harvested.SelectedValue = 1
            Else
                Combo_Harvested.SelectedValue = 0
            End If

        End If


        ' Dry-mass choices are ordered by the numeric rate and show that rate in brackets after
        ' the description. For example, a description "Low" with rate 2 reads "Low(2)".
        Dim qDryMass = From x In dc.Ref_Sugar_DryMass_Rates Order By x.DryMassRate Select New With {.ID = x.Sugar_DryMass_RateID, .Description = x.Description & "(" & x.DryMassRate.ToString & ")"}
        If m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID IsNot Nothing Then
            id = m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID
        Else
            id = 0
        End If
        PopulateSugarCombo(qDryMass.ToList, Combo_DryMassRating, id, "[Select]")

        ' Irrigation uses the same No=0 and Yes=1 mapping as Harvested, but it gets a new table of
        ' its own rather than sharing that one.
        dt = New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Description", GetType(String))
        dr = dt.NewRow
        dr("ID") = 0
        dr("Description") = "No"
        dt.Rows.Add(dr)
        dt.AcceptChanges()
        dr = dt.NewRow
        dr("ID") = 1
        dr("Description") = "Yes"
        dt.Rows.Add(dr)
        dt.AcceptChanges()
        Combo_Irrigation.DataSource = dt
        Combo_Irrigation.ValueMember = "ID"
        Combo_Irrigation.DisplayMember = "Description"
        If m_labTestPreloggedUtil.LabTestPrelogged.Irrigation IsNot Nothing Then
            If m_labTestPreloggedUtil.LabTestPrelogged.Irrigation = True Then
                Combo_Irrigation.SelectedValue = 1
            Else
                Combo_Irrigation.SelectedValue = 0
            End If

        End If

        ' By-products are listed in ID order rather than by name, and this combo uses "[None]" as
        ' its placeholder instead of "[Select]".
        Dim qByProduct = From x In dc.Ref_Sugar_MillByProducts Order By x.Sugar_MillByProductID Select New With {.ID = x.Sugar_MillByProductID, .Description = x.Description}
        If m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID IsNot Nothing Then
            id = m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID
        Else
            id = 0
        End If
        PopulateSugarCombo(qByProduct.ToList, combo_millbyproduct, id, "[None]")

        ' Each rate ID is the upper bound of its band: 100 for under 100, 200 for 100 to 200, and
        ' 300 for 200 to 300. The value 0 is the placeholder. The stored MillByProductAppRate is
        ' matched against these IDs directly.
        dt = New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Description", GetType(String))
        dr = dt.NewRow
        dr("ID") = 0
        dr("Description") = "[Select]"
        dt.Rows.Add(dr)
        dt.AcceptChanges()
        dr = dt.NewRow
        dr("ID") = 100
        dr("Description") = "< 100"
        dt.Rows.Add(dr)
        dt.AcceptChanges()
        dr = dt.NewRow
        dr("ID") = 200
        dr("Description") = "100 - 200"
        dt.Rows.Add(dr)
        dt.AcceptChanges()
        dr = dt.NewRow
        dr("ID") = 300
        dr("Description") = "200 - 300"
        dt.Rows.Add(dr)
        dt.AcceptChanges()
        Combo_MillByProductRate.DataSource = dt
        Combo_MillByProductRate.ValueMember = "ID"
        Combo_MillByProductRate.DisplayMember = "Description"
        If m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate IsNot Nothing Then
            Combo_MillByProductRate.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate
        End If
        ' The rate control is enabled whenever a by-product ID is stored, even 0, and it is
        ' disabled only when that ID is null.
        If m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID IsNot Nothing Then
            enableAppRate(True)
        Else
            enableAppRate(False)
        End If

        ' Paddocks are loaded only after every combo has been filled.
        LoadSugarPaddocks()

    End Sub


End Class
