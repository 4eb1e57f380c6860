' Fills the sugar evaluation form's combo boxes and selected-paddock list from reference tables
' and from the recommendation being evaluated. LoadSugarCombos opens one LINQ data context and
' queries each reference table into ID/description pairs. It hands each list to PopulateSugarCombo
' with the stored ID, or 0 when none is stored. The No/Yes and application-rate choices are built
' as local DataTables instead. It then enables or disables dependent inputs from the stored mill
' by-product and crop class, and finally loads the farm combo and paddock list. The fields
' m_localRecommendationSoilMate, m_localRecommendationEvaluation and m_localRecommendation must be
' set before it runs, since every step reads them.
Imports System.Data.SqlClient
Imports System.IO.File
Imports SoilMate.Common
Imports SoilMate.ExceptionLog
Imports SoilMate.ReportData
Imports DevComponents.DotNetBar
Imports SoilMate.Recommendation.localRecommendation
Imports SoilMate.Recommendation.localRecommendationSoilMate
Imports SoilMate.Recommendation.localRecommendationEvaluation
Imports SoilMate.Recommendation.Common
Imports SoilMate.Recommendation.modRecommendationEvaluation
Imports SoilMate.Recommendation.modEvalReport
Imports SoilMate.Data.modData
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports System.Math

Partial Public Class frmEvalModelSMSugar
    Inherits Form

#Region "Combos"
    ''' <summary>
    ''' Runs every reference query through a single data context, so the deferred farm query below
    ''' can still execute when PopulateSugarCombo enumerates it.
    ''' </summary>
    Private Sub LoadSugarCombos()

        Dim db As New Linq.SoilMate_LinqDataContext(g_connectionString)

        'load data entry combo - District
        Dim dc_Sug As List(Of IDDescription(Of Integer, String)) = (From x In db.Ref_SugarDistricts
                                                     Order By x.DistrictName
                                                     Select New IDDescription(Of Integer, String)(x.SugarDistrictID, x.DistrictName)).ToList()

        ' The stored district ID is nullable. When it is Nothing, 0 is passed as the selection,
        ' the same fallback used for every unset reference ID in this method.
        If m_localRecommendationSoilMate.Sugar_DistrictID IsNot Nothing Then
            PopulateSugarCombo(dc_Sug, combo_District, m_localRecommendationSoilMate.Sugar_DistrictID, "[Select]")
        Else
            PopulateSugarCombo(dc_Sug, combo_District, 0, "[Select]")
        End If

        ' Crop classes are loaded before the enable logic near the end, which reads the stored
        ' class again to decide which plant inputs stay active.
        Dim dcCropClass As List(Of IDDescription(Of Integer, String)) = (From x In db.Ref_Sugar_CropClasses
                                                          Order By x.Description
                                                          Select New IDDescription(Of Integer, String)(x.Sugar_CropClassID, x.Description)).ToList()

        If m_localRecommendationSoilMate.Sugar_CropClassID IsNot Nothing Then
            PopulateSugarCombo(dcCropClass, Combo_CropClass, m_localRecommendationSoilMate.Sugar_CropClassID, "[Select]")
        Else
            PopulateSugarCombo(dcCropClass, Combo_CropClass, 0, "[Select]")
        End If

        Dim dcPlantType As List(Of IDDescription(Of Integer, String)) = (From x In db.Ref_Sugar_PlantTypes
                                                          Order By x.Description
                                                          Select New IDDescription(Of Integer, String)(x.Sugar_PlantTypeID, x.Description)).ToList()

        If m_localRecommendationSoilMate.Sugar_PlantTypeID IsNot Nothing Then
            PopulateSugarCombo(dcPlantType, Combo_PlantType, m_localRecommendationSoilMate.Sugar_PlantTypeID, "[Select]")
        Else
            PopulateSugarCombo(dcPlantType, Combo_PlantType, 0, "[Select]")
        End If

        Dim dcLegume As List(Of IDDescription(Of Integer, String)) = (From x In db.Ref_Sugar_LegumeCrops
                                                          Order By x.Description
                                                          Select New IDDescription(Of Integer, String)(x.Sugar_LegumeCropID, x.Description)).ToList()

        If m_localRecommendationSoilMate.Sugar_LegumeCropID IsNot Nothing Then
            PopulateSugarCombo(dcLegume, Combo_LegumeCrop, m_localRecommendationSoilMate.Sugar_LegumeCropID, "[Select]")
        Else
            PopulateSugarCombo(dcLegume, Combo_LegumeCrop, 0, "[Select]")
        End If

        'fill Combo_Harvested. Boolean 1/0
        Dim datatableHarvested As DataTable = New DataTable()
        ' The column names must match the ValueMember and DisplayMember strings set below, or the
        ' binding cannot find them.
        datatableHarvested.Columns.Add("ID", GetType(Integer))
        datatableHarvested.Columns.Add("Description", GetType(String))
        Dim dr As DataRow = datatableHarvested.NewRow()
        dr("ID") = 0
        dr("Description") = "No"
        datatableHarvested.Rows.Add(dr)
        datatableHarvested.AcceptChanges()
        dr = datatableHarvested.NewRow()
        dr("ID") = 1
        dr("Description") = "Yes"
        datatableHarvested.Rows.Add(dr)
        datatableHarvested.AcceptChanges()
        Combo_Harvested.DataSource = datatableHarvested
        Combo_Harvested.ValueMember = "ID"
        Combo_Harvested.DisplayMember = "Description"
        ' Maps the stored flag onto the table's IDs, so True selects the "Yes" row (1) and False
        ' selects "No" (0).
        If m_localRecommendationSoilMate.Sugar_Harvested Then
            Combo_Harvested.SelectedValue = 1
        Else
            Combo_Harvested.SelectedValue = 0
        End If

        ' Sorted by rate rather than by name. The label joins description and rate with no space,
        ' so a description "Low" with rate 5 shows as "Low(5)".
        Dim dcDryMass As List(Of IDDescription(Of Integer, String)) = (From x In db.Ref_Sugar_DryMass_Rates
                                                          Order By x.DryMassRate
                                                          Select New IDDescription(Of Integer, String)(x.Sugar_DryMass_RateID, String.Concat(x.Description, "(", x.DryMassRate.ToString, ")"))).ToList()

        If m_localRecommendationSoilMate.Sugar_DryMass_RateID IsNot Nothing Then
            PopulateSugarCombo(dcDryMass, Combo_DryMassRating, m_localRecommendationSoilMate.Sugar_DryMass_RateID, "[Select]")
        Else
            PopulateSugarCombo(dcDryMass, Combo_DryMassRating, 0, "[Select]")
        End If

        'fill Combo_Irrigation. Boolean 1/0
        Dim datatableIrrigation As DataTable = New DataTable()
        datatableIrrigation.Columns.Add("ID", GetType(Integer))
        datatableIrrigation.Columns.Add("Description", GetType(String))
        Dim dr_Irr As DataRow = datatableIrrigation.NewRow()
        dr_Irr("ID") = 0
        dr_Irr("Description") = "No"
        datatableIrrigation.Rows.Add(dr_Irr)
        datatableIrrigation.AcceptChanges()
        dr_Irr = datatableIrrigation.NewRow()
        dr_Irr("ID") = 1
        dr_Irr("Description") = "Yes"
        datatableIrrigation.Rows.Add(dr_Irr)
        datatableIrrigation.AcceptChanges()
        Combo_Irrigation.DataSource = datatableIrrigation
        Combo_Irrigation.ValueMember = "ID"
        Combo_Irrigation.DisplayMember = "Description"
        ' Mirrors the harvested combo: True selects ID 1 ("Yes"), False selects ID 0 ("No").
        If m_localRecommendationSoilMate.Sugar_Irrigation Then
            Combo_Irrigation.SelectedValue = 1
        Else
            Combo_Irrigation.SelectedValue = 0
        End If

        ' Ordered by ID, not description. The placeholder is "[None]" rather than "[Select]",
        ' matching the by-product check below that treats 0 as no by-product.
        Dim dcm As List(Of IDDescription(Of Integer, String)) = (From x In db.Ref_Sugar_MillByProducts
                                                           Order By x.Sugar_MillByProductID
                                                           Select New IDDescription(Of Integer, String)(x.Sugar_MillByProductID, x.Description)).ToList()

        If m_localRecommendationSoilMate.Sugar_MillByProductID IsNot Nothing Then
            PopulateSugarCombo(dcm, combo_millbyproduct, m_localRecommendationSoilMate.Sugar_MillByProductID, "[None]")
        Else
            PopulateSugarCombo(dcm, combo_millbyproduct, 0, "[None]")
        End If

        ' Unlike the lists passed to PopulateSugarCombo, this table holds its own placeholder row
        ' with ID 0. Each other ID is the upper bound of its band: 100 is "< 100", 200 is "100 -
        ' 200", 300 is "200 - 300".
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Description", GetType(String))
        Dim dro As DataRow = dt.NewRow()
        dro("ID") = 0
        dro("Description") = "[Select]"
        dt.Rows.Add(dro)
        dt.AcceptChanges()

        dro = dt.NewRow()
        dro("ID") = 100
        dro("Description") = "< 100"
        dt.Rows.Add(dro)
        dt.AcceptChanges()

        dro = dt.NewRow()
        dro("ID") = 200
        dro("Description") = "100 - 200"
        dt.Rows.Add(dro)
        dt.AcceptChanges()

        dro = dt.NewRow()
        dro("ID") = 300
        dro("Description") = "200 - 300"
        dt.Rows.Add(dro)
        dt.AcceptChanges()

        Combo_MillByProductRate.DataSource = dt
        Combo_MillByProductRate.ValueMember = "ID"
        Combo_MillByProductRate.DisplayMember = "Description"
        ' The stored rate is converted with CInt and selects a row only if it equals 0, 100, 200
        ' or 300. When it is Nothing, the combo keeps whatever row the binding selected by
        ' default.
        If m_localRecommendationSoilMate.Sugar_MillByProductRate IsNot Nothing Then
            Combo_MillByProductRate.SelectedValue = CInt(m_localRecommendationSoilMate.Sugar_MillByProductRate)
        End If

        ' If the stored by-product ID is Nothing, the nullable comparison yields Nothing, which If
        ' treats as False. That case disables the rate input, the same as ID 0.
        If m_localRecommendationSoilMate.Sugar_MillByProductID <> 0 Then
            enableAppRate(True)
        Else
            enableAppRate(False)
        End If

        ' Only the plant crop class enables plant type, legume, harvested and dry-mass inputs. Any
        ' other class, or no stored class, disables all four.
        If m_localRecommendationSoilMate.Sugar_CropClassID IsNot Nothing Then
            If m_localRecommendationSoilMate.Sugar_CropClassID = CROP_CLASS.CROP_PLANT Then
                enablePlantType(True)
                enableLegume(True)
                enableHarvested(True)
                enableDryMassRating(True)
            Else
                enablePlantType(False)
                enableLegume(False)
                enableHarvested(False)
                enableDryMassRating(False)
            End If
        Else
            enablePlantType(False)
            enableLegume(False)
            enableHarvested(False)
            enableDryMassRating(False)
        End If

        ' Cleared first so calling this method again does not append duplicate paddocks.
        lbxSelectedPaddocks.Items.Clear()

        ' Reaches the organisation through management zone, paddock and farm. FirstOrDefault
        ' returns Nothing when no zone matches the evaluation's section.
        Dim OrganisationID As Integer? = (From y In db.ManagementZones
                                          Where y.ManagementZoneID = m_localRecommendationEvaluation.PaddockSection.ManagementZoneID
                                          Select OrgID = y.Paddock.Farm.OrganisationID).FirstOrDefault

        ' Left as an IQueryable, so this query runs only when PopulateSugarCombo enumerates it. It
        ' lists only farms of the organisation found above.
        Dim dcf As IQueryable(Of IDDescription(Of Integer, String)) = From x In db.Farms
                                                          Where x.Organisation.OrganisationID = OrganisationID
                                                          Order By x.FarmName
                                                          Select New IDDescription(Of Integer, String)(x.FarmID, x.FarmName)

        ' Walks the same zone-to-farm path to preselect the farm that owns this evaluation's
        ' management zone.
        Dim FarmID As Integer? = (From y In db.ManagementZones
                                  Where y.ManagementZoneID = m_localRecommendationEvaluation.PaddockSection.ManagementZoneID
                                  Select FrmID = y.Paddock.Farm.FarmID).FirstOrDefault

        PopulateSugarCombo(dcf, cboFarm, FarmID, "[Select]")

        ' Reads the recommendation ID through m_localRecommendation, not through the
        ' m_localRecommendationSoilMate field used above, and collects every linked paddock ID.
        Dim recommandationTypePaddockID As List(Of Integer) = (From x In db.RecommendationSoilMatePaddocks
                                                                    Where x.RecommendationSoilMateID = m_localRecommendation.localRecommendationSoilMate.RecommendationSoilMateID).Select(Function(x) x.PaddockID).ToList

        'If multiple paddks if selected, will only display the first farm => unable to handle multiple farms in datagrid on front page.
        If recommandationTypePaddockID.Count > 0 Then
            ' No Order By is applied, so paddocks appear in whatever order the database returns
            ' them.
            Dim dcPaddock As List(Of PaddockIDName(Of Integer, String)) = (From x In db.Paddocks
                                                                    Where recommandationTypePaddockID.Contains(x.PaddockID)
                                                                    Select New PaddockIDName(Of Integer, String)(x.PaddockID, x.PaddockName)).ToList()

            Dim OK As ValueAndText
            For Each rb As PaddockIDName(Of Integer, String) In dcPaddock
                ' Each paddock is wrapped with its ID as the value and its name as the text before
                ' it is added to the list box.
                OK = New ValueAndText(rb.PaddockID, rb.PaddockName)
                lbxSelectedPaddocks.Items.Add(OK)
            Next
        End If

    End Sub

#End Region

End Class
