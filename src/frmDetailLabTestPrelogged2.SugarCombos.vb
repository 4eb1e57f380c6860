' Fills the sugar-related combo boxes on the prelogged lab test form and preselects each one from
' the values already stored on m_labTestPreloggedUtil.LabTestPrelogged, so that record must be set
' before this runs. Reference lists are read through one LINQ data context, turned into sorted
' ID/description pairs, and passed to PopulateSugarCombo together with the stored ID, or 0 when
' there is none. The Yes/No combos and the application rate combo are built from small in-memory
' DataTables instead. The stored values also decide whether the legume, harvested, dry mass rating
' and application rate controls are enabled. Paddocks are loaded last, through LoadSugarPaddocks.
Imports SoilMate.ExceptionHandling
Imports System.Data.SqlClient
Imports SoilMate.Common
Imports System.Windows.Forms.DataVisualization.Charting
Imports SoilMate.DA
Imports C1.Win.C1TrueDBGrid
Imports SoilMate.UI.Controls
Imports SoilMate.BO
Imports SoilMate.LabTest

Partial Public Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form

    Private Sub LoadSugarCombos()
        ' The data context serves only the six queries below, and each ToList runs its query at
        ' once, so the lists are filled before any combo is bound.
        Dim dc As New Linq.SoilMate_LinqDataContext(g_connectionString)
        'Get lists
        Dim sugarDistricts As List(Of IDDescription(Of Integer, String)) = (From x In dc.Ref_SugarDistricts Order By x.DistrictName Select New IDDescription(Of Integer, String)(x.SugarDistrictID, x.DistrictName)).ToList
        Dim cropClasses As List(Of IDDescription(Of Integer, String)) = (From x In dc.Ref_Sugar_CropClasses Order By x.Description Select New IDDescription(Of Integer, String)(x.Sugar_CropClassID, x.Description)).ToList
        Dim plantTypes As List(Of IDDescription(Of Integer, String)) = (From x In dc.Ref_Sugar_PlantTypes Order By x.Description Select New IDDescription(Of Integer, String)(x.Sugar_PlantTypeID, x.Description)).ToList
        Dim legumeCrops As List(Of IDDescription(Of Integer, String)) = (From x In dc.Ref_Sugar_LegumeCrops Order By x.Description Select New IDDescription(Of Integer, String)(x.Sugar_LegumeCropID, x.Description)).ToList
        ' Sorted by the numeric rate rather than by text, and the label appends the rate in
        ' parentheses: a description "Low" with rate 2 shows as "Low(2)".
        Dim dryMassRate As List(Of IDDescription(Of Integer, String)) = (From x In dc.Ref_Sugar_DryMass_Rates Order By x.DryMassRate Select New IDDescription(Of Integer, String)(x.Sugar_DryMass_RateID, x.Description & "(" & x.DryMassRate.ToString & ")")).ToList
        ' Ordered by ID rather than by description, unlike the other lists.
        Dim millByProduct As List(Of IDDescription(Of Integer, String)) = (From x In dc.Ref_Sugar_MillByProducts Order By x.Sugar_MillByProductID Select New IDDescription(Of Integer, String)(x.Sugar_MillByProductID, x.Description)).ToList
        ' Reused for every combo below; 0 is passed whenever the record holds no ID for that
        ' field.
        Dim selected As Integer = 0

        'District
        If m_labTestPreloggedUtil.LabTestPrelogged.DistrictID.HasValue Then
            ' Assigning the nullable ID to an Integer relies on implicit narrowing, which is only
            ' reached after HasValue has been checked.
            selected = m_labTestPreloggedUtil.LabTestPrelogged.DistrictID
        Else
            selected = 0
        End If
        PopulateSugarCombo(sugarDistricts, combo_District, selected, "[Select]")

        'CropClass
        If m_labTestPreloggedUtil.LabTestPrelogged.CropClassID.HasValue Then
            selected = m_labTestPreloggedUtil.LabTestPrelogged.CropClassID
        Else
            selected = 0
        End If
        PopulateSugarCombo(cropClasses, Combo_CropClass, selected, "[Select]")

        'PlantType
        If m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID.HasValue Then
            selected = m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID
        Else
            selected = 0
        End If
        PopulateSugarCombo(plantTypes, Combo_PlantType, selected, "[Select]")

        'LegumeCrop
        If m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID.HasValue Then
            selected = m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID
        Else
            selected = 0
        End If
        PopulateSugarCombo(legumeCrops, Combo_LegumeCrop, selected, "[Select]")
        ' A nullable ID used as a condition converts to Boolean, so any non-zero ID enables the
        ' three legume-dependent controls and an ID of 0 disables them. When the ID is Nothing,
        ' their enabled state is left unchanged.
        If Not m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID Is Nothing Then
            If m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID Then
                enableLegume(True)
                enableHarvested(True)
                enableDryMassRating(True)
            Else
                enableLegume(False)
                enableHarvested(False)
                enableDryMassRating(False)
            End If
        End If

        'Harvested
        Dim dt As New DataTable
        ' A fixed two-row list where ID 0 is "No" and ID 1 is "Yes", so the stored Boolean maps to
        ' 1 or 0 below.
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Description", GetType(String))
        Dim addr As DataRow = dt.NewRow
        addr("ID") = 0
        addr("Description") = "No"
        dt.Rows.Add(addr)
        dt.AcceptChanges()
        addr = dt.NewRow
        addr("ID") = 1
        addr("Description") = "Yes"
        dt.Rows.Add(addr)
        dt.AcceptChanges()
        Combo_Harvested.DataSource = dt
        Combo_Harvested.ValueMember = "ID"
        Combo_Harvested.DisplayMember = "Description"
        ' When LegumeCropHarvested is Nothing, no value is selected here and the binding's own
        ' default position stays.
        If Not m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested Is Nothing Then
            If m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested Then
                Combo_Harvested.SelectedValue = 1
            Else
                Combo_Harvested.SelectedValue = 0
            End If
        End If


        'DryMassRating
        If m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID.HasValue Then
            selected = m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID
        Else
            selected = 0
        End If
        PopulateSugarCombo(dryMassRate, Combo_DryMassRating, selected, "[Select]")

        'Irrigation
        Dim t As New DataTable
        ' The same fixed 0 = "No" and 1 = "Yes" list as the harvested combo, mapped from the
        ' nullable Irrigation flag.
        t.Columns.Add("ID", GetType(Integer))
        t.Columns.Add("Description", GetType(String))
        Dim adr As DataRow = t.NewRow
        adr("ID") = 0
        adr("Description") = "No"
        t.Rows.Add(adr)
        t.AcceptChanges()
        adr = t.NewRow
        adr("ID") = 1
        adr("Description") = "Yes"
        t.Rows.Add(adr)
        t.AcceptChanges()
        Combo_Irrigation.DataSource = t
        Combo_Irrigation.ValueMember = "ID"
        Combo_Irrigation.DisplayMember = "Description"
        If Not m_labTestPreloggedUtil.LabTestPrelogged.Irrigation Is Nothing Then
            If m_labTestPreloggedUtil.LabTestPrelogged.Irrigation Then
                Combo_Irrigation.SelectedValue = 1
            Else
                Combo_Irrigation.SelectedValue = 0
            End If
        End If


        'MillByProduct
        If m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID.HasValue Then
            selected = m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID
        Else
            selected = 0
        End If
        ' Same pattern as the other reference combos, but with "[None]" as the placeholder text.
        PopulateSugarCombo(millByProduct, combo_millbyproduct, selected, "[None]")

        'By product app rate
        Dim dt1 As New DataTable
        ' Each band's ID is its upper bound (100, 200, 300), and 0 is the placeholder row. The
        ' stored MillByProductAppRate is matched directly against these IDs, so a stored 200
        ' selects "100 - 200", and a value other than 0, 100, 200 or 300 matches no row.
        dt1.Columns.Add("ID", GetType(Integer))
        dt1.Columns.Add("Description", GetType(String))
        Dim addr1 As DataRow = dt1.NewRow
        addr1("ID") = 0
        addr1("Description") = "[Select]"
        dt1.Rows.Add(addr1)
        dt1.AcceptChanges()
        addr1 = dt1.NewRow
        addr1("ID") = 100
        addr1("Description") = "< 100"
        dt1.Rows.Add(addr1)
        dt1.AcceptChanges()
        addr1 = dt1.NewRow
        addr1("ID") = 200
        addr1("Description") = "100 - 200"
        dt1.Rows.Add(addr1)
        dt1.AcceptChanges()
        addr1 = dt1.NewRow
        addr1("ID") = 300
        addr1("Description") = "200 - 300"
        dt1.Rows.Add(addr1)
        dt1.AcceptChanges()
        Combo_MillByProductRate.DataSource = dt1
        Combo_MillByProductRate.ValueMember = "ID"
        Combo_MillByProductRate.DisplayMember = "Description"
        If Not m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate Is Nothing Then
            Combo_MillByProductRate.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate
        End If
        ' The rate combo is enabled whenever a by-product ID is stored, whatever its value. Only
        ' Nothing disables it.
        If Not m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID Is Nothing Then
            enableAppRate(True)
        Else
            enableAppRate(False)
        End If


        ' Runs after every combo above is bound and preselected.
        LoadSugarPaddocks()
    End Sub

End Class
