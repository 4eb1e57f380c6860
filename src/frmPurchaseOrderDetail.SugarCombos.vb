' Fills and drives the sugarcane section of the purchase order detail form. LoadSugarCombos reads
' the sugar reference tables through a LINQ data context and builds fixed choice tables. It then
' enables the legume, dry mass, harvested and application rate controls from the prelogged lab
' test's stored IDs, and finally lists the associated paddocks. Dependent controls are switched by
' pairing Enabled with a black or light gray label, both in the enable helpers and in the crop
' class and plant type change handlers. Smaller helpers fill a combo through m_dataUtil, swap a
' combo for a read-only text box, and update a paddock section within a caller's transaction.
Option Explicit On

Imports SoilMate.ProxyHelper
Imports C1.C1Excel
Imports SoilMate.ExtensionMethods
Imports SoilMate.Data.ReferenceData
Imports SoilMate.Data.ReferenceData.Filters
Imports SoilMate.Data.ModelData

Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Hands the whole fill to m_dataUtil.populateCombo, passing the filter column and ID, the ID
    ''' and description columns, an ascending sort and the value to select. Failure only shows a
    ''' warning with m_dataUtil.lastError; nothing is returned, so callers cannot tell that it
    ''' failed.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal whereColumn As String, ByVal whereID As Long, ByVal ColID As String, ByVal ColDesc As String)

        If Not m_dataUtil.populateCombo(Combo, _
                                        Table, _
                                        whereColumn, _
                                        whereID, _
                                        ColID, _
                                        ColDesc, _
                                        "", _
                                        SoilMate.Data.SortSequences.Ascending, _
                                        SelectedID, _
                                        True) Then

            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

    End Sub

    ''' <summary>
    ''' Overlays a read-only text box on the combo by copying its size, location and tab index, then
    ''' hides the combo so the text box takes its place on screen and in tab order. The combo must
    ''' already have a parent, because the text box is added to the parent's controls.
    ''' </summary>
    Private Function MakeTextBoxFromComboBox(ByVal combo As ComboBox, ByVal value As String) As TextBox
        Dim txtBox As New TextBox
        txtBox.Size = combo.Size
        txtBox.Location = combo.Location
        txtBox.ReadOnly = True
        txtBox.Text = value
        txtBox.TabIndex = combo.TabIndex

        combo.Parent.Controls.Add(txtBox)
        combo.Visible = False
        Return txtBox
    End Function

#Region "Save"


#End Region

#Region "References to Soil and Plant Tables"
    ''' <summary>
    ''' Loads the paddock section in edit mode and writes it back through updateDetail, so the write
    ''' joins the caller's transaction. On failure m_lastError takes the section's LastError and
    ''' False is returned.
    ''' </summary>
    Private Function updateSoilTexture(ByVal PaddockSectionID As Integer, ByVal trn As SqlClient.SqlTransaction) As Boolean


        Dim selectedPaddockSection As New Data.PaddockSection

        selectedPaddockSection.loadDetail(Data.EditModes.Edit, PaddockSectionID)

        If Not selectedPaddockSection.updateDetail(trn) Then
            'Something has gone wrong
            m_lastError = "Error updating Paddock Section  - " & selectedPaddockSection.LastError

            Return False
        Else
            Return True
        End If



    End Function

#End Region

#Region "Section Types"
#End Region

#Region "Sugar Combos"


    ''' <summary>
    ''' Builds an ID/Description DataTable, binds it and puts a placeholder row with ID 0 at the
    ''' top. For example, items (4, North) and (2, South) give rows 0 [Select], 4, 2, keeping source
    ''' order below the placeholder, and a _myDefault of 0 selects the placeholder. A source item
    ''' with ID 0 would share the placeholder's value.
    ''' </summary>
    Private Sub PopulateSugarCombo(_myDataSource As Object, _myCombo As ComboBox, _myDefault As Integer, Optional ByVal DefaultText As String = "[Select]")
        Dim myDt As New DataTable
        myDt.Columns.Add("ID", GetType(Integer))
        myDt.Columns.Add("Description", GetType(String))
        ' _myDataSource is typed Object, so the loop and item.ID and item.Description are resolved
        ' at run time; an item lacking either member fails when the loop reaches it.
        For Each item In _myDataSource
            Dim newRow As DataRow
            newRow = myDt.NewRow
            newRow("ID") = item.ID
            newRow("Description") = item.Description
            myDt.Rows.Add(newRow)
            myDt.AcceptChanges()
        Next
        Dim defRow As DataRow

        defRow = myDt.NewRow
        defRow("ID") = 0
        defRow("Description") = DefaultText
        ' InsertAt index 0 keeps the placeholder first whatever order the source had.
        myDt.Rows.InsertAt(defRow, 0)
        myDt.AcceptChanges()

        ' The selection is set last because SelectedValue is matched against the ValueMember
        ' column of the rows already bound.
        _myCombo.DataSource = myDt
        _myCombo.DisplayMember = "Description"
        _myCombo.ValueMember = "ID"
        _myCombo.SelectedValue = _myDefault
    End Sub

    ''' <summary>
    ''' Queries each sugar reference table ordered for display and projects it to ID/Description
    ''' pairs, and builds fixed tables for the No/Yes and rate band choices. Each tmpSelectValue
    ''' assignment takes a prelogged ID, with Nothing mapped to 0.
    ''' </summary>
    Private Sub LoadSugarCombos()
        Dim _db As New Linq.SoilMate_LinqDataContext(g_connectionString)

        Dim tmpSelectValue As Integer = 0

        Dim query = From e In _db.Ref_SugarDistricts Order By e.DistrictName
        Dim cbo = (From x In query
                            Select ID = x.SugarDistrictID, Description = x.DistrictName).ToList()

        tmpSelectValue = If(m_labTestPreloggedUtil.LabTestPrelogged.DistrictID, 0)


        Dim query2 = From e In _db.Ref_Sugar_CropClasses Order By e.Description
        Dim cbo2 = (From x In query2
                            Select ID = x.Sugar_CropClassID, Description = x.Description).ToList()

        tmpSelectValue = If(m_labTestPreloggedUtil.LabTestPrelogged.CropClassID, 0)

        Dim query3 = From e In _db.Ref_Sugar_PlantTypes Order By e.Description
        Dim cbo3 = (From x In query3
                            Select ID = x.Sugar_PlantTypeID, Description = x.Description).ToList()

        tmpSelectValue = If(m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID, 0)

        Dim query4 = From e In _db.Ref_Sugar_LegumeCrops Order By e.Description
        Dim cbo4 = (From x In query4
                            Select ID = x.Sugar_LegumeCropID, Description = x.Description).ToList()


        tmpSelectValue = If(m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID, 0)

        ' LegumeCropID is converted to Boolean here: any non-zero ID enables the legume type,
        ' harvested and dry mass rating controls, and 0 disables them. When it is Nothing the
        ' controls keep their current state.
        If m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID IsNot Nothing Then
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

        ' Fixed No/Yes choice where No uses 0, the same value the other lists use for the
        ' placeholder.
        Dim cbo5 As New DataTable
        cbo5.Columns.Add("ID", GetType(Integer))
        cbo5.Columns.Add("Description", GetType(String))
        Dim newRow5 As DataRow
        newRow5 = cbo5.NewRow
        newRow5("ID") = 0
        newRow5("Description") = "No"
        cbo5.Rows.Add(newRow5)
        cbo5.AcceptChanges()

        newRow5 = cbo5.NewRow
        newRow5("ID") = 1
        newRow5("Description") = "Yes"
        cbo5.Rows.Add(newRow5)
        cbo5.AcceptChanges()

        ' Rows are ordered by rate, and each description carries its rate in brackets with no
        ' space, so a description Low with rate 2 shows as Low(2).
        Dim query6 = From e In _db.Ref_Sugar_DryMass_Rates Order By e.DryMassRate
        Dim cbo6 = (From x In query6
                            Select ID = x.Sugar_DryMass_RateID, Description = x.Description & "(" & x.DryMassRate.ToString & ")").ToList()

        tmpSelectValue = If(m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID, 0)

        ' Second No/Yes table, built the same way as cbo5.
        Dim cbo7 As New DataTable
        cbo7.Columns.Add("ID", GetType(Integer))
        cbo7.Columns.Add("Description", GetType(String))
        Dim newRow7 As DataRow
        newRow7 = cbo7.NewRow
        newRow7("ID") = 0
        newRow7("Description") = "No"
        cbo7.Rows.Add(newRow7)
        cbo7.AcceptChanges()

        newRow7 = cbo7.NewRow
        newRow7("ID") = 1
        newRow7("Description") = "Yes"
        cbo7.Rows.Add(newRow7)
        cbo7.AcceptChanges()

        ' Mill by-products are ordered by ID rather than by description.
        Dim query8 = From e In _db.Ref_Sugar_MillByProducts Order By e.Sugar_MillByProductID
        Dim cbo8 = (From x In query8
                            Select ID = x.Sugar_MillByProductID, Description = x.Description).ToList()

        tmpSelectValue = If(m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID, 0)

        ' Application rate bands: each ID is the band's upper bound, so 200 stands for 100 - 200,
        ' and 0 is the placeholder.
        Dim cbo9 As New DataTable
        cbo9.Columns.Add("ID", GetType(Integer))
        cbo9.Columns.Add("Description", GetType(String))
        Dim newRow9 As DataRow
        newRow9 = cbo9.NewRow
        newRow9("ID") = 0
        newRow9("Description") = "[Select]"
        cbo9.Rows.Add(newRow9)
        cbo9.AcceptChanges()

        newRow9 = cbo9.NewRow
        newRow9("ID") = 100
        newRow9("Description") = "< 100"
        cbo9.Rows.Add(newRow9)
        cbo9.AcceptChanges()

        newRow9 = cbo9.NewRow
        newRow9("ID") = 200
        newRow9("Description") = "100 - 200"
        cbo9.Rows.Add(newRow9)
        cbo9.AcceptChanges()

        newRow9 = cbo9.NewRow
        newRow9("ID") = 300
        newRow9("Description") = "200 - 300"
        cbo9.Rows.Add(newRow9)
        cbo9.AcceptChanges()

        ' Only Nothing is tested here, so unlike LegumeCropID a stored ID of 0 still enables the
        ' application rate.
        If m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID IsNot Nothing Then
            enableAppRate(True)
        Else
            enableAppRate(False)
        End If

        LoadSugarPaddocks()

    End Sub
    ''' <summary>
    ''' Appends the purchase order item's associated paddocks to lbxSelectedPaddocks as ValueAndText
    ''' entries ordered by name, so the list box is expected to be empty beforehand. With no
    ''' associated paddocks the query is skipped and nothing is added, and an ID with no matching
    ''' paddock simply produces no entry.
    ''' </summary>
    Private Sub LoadSugarPaddocks()
        If m_POItem.SugarcaneData.AssociatedPaddocks.Count > 0 Then
            Dim query = From i In _smDB.Paddocks _
                        Where m_POItem.SugarcaneData.AssociatedPaddocks.Contains(i.PaddockID) _
                        Order By i.PaddockName

            Dim cboPaddocks = (From x In query _
                               Select x.PaddockID, x.PaddockName).ToList()
            For Each itm In cboPaddocks
                Dim paddockItem As New ValueAndText(itm.PaddockID, itm.PaddockName)
                lbxSelectedPaddocks.Items.Add(paddockItem)
            Next
        End If
    End Sub

#End Region

#Region "Enable nutrient values"
    ''' <summary>
    ''' Each of these combo helpers pairs the control's Enabled state with a black or light gray
    ''' label and leaves the current selection as it is.
    ''' </summary>
    Private Sub enableAppRate(ByVal bMode As Boolean)

        If bMode = True Then
            lblAppRate.ForeColor = Color.Black
            Combo_MillByProductRate.Enabled = True
        Else
            lblAppRate.ForeColor = Color.LightGray
            Combo_MillByProductRate.Enabled = False
        End If

    End Sub
    Private Sub enableDryMassRating(ByVal bMode As Boolean)

        If bMode = True Then
            lblDryMassRating.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True
        Else
            lblDryMassRating.ForeColor = Color.LightGray
            Combo_DryMassRating.Enabled = False
        End If

    End Sub
    Private Sub enableHarvested(ByVal bMode As Boolean)

        If bMode = True Then
            lblHarvested.ForeColor = Color.Black
            Combo_Harvested.Enabled = True
        Else
            lblHarvested.ForeColor = Color.LightGray
            Combo_Harvested.Enabled = False
        End If

    End Sub
    Private Sub enableLegume(ByVal bMode As Boolean)

        '//  Show and disable the fields
        If bMode = True Then
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
        Else
            Combo_LegumeCrop.Enabled = False
            lblLegumeType.ForeColor = Color.LightGray
        End If

    End Sub

    ''' <summary>
    ''' Unlike the combo helpers, disabling clears every irrigation text box before disabling it, so
    ''' values typed earlier are lost; enabling restores nothing.
    ''' </summary>
    Private Sub enableIrrigation(ByVal bMode As Boolean)

        '//  Show and disable the fields
        If bMode = True Then
            lblVolume.ForeColor = Color.Black
            lblNConcentration.ForeColor = Color.Black
            lblSConcentration.ForeColor = Color.Black
            lblKConcentration.ForeColor = Color.Black
            lblNEstimate.ForeColor = Color.Black
            lblSEstimate.ForeColor = Color.Black
            lblKEstimate.ForeColor = Color.Black
            text_IrrigationVolume.Enabled = True
            Text_NConcentration.Enabled = True
            Text_SConcentration.Enabled = True
            Text_KConcentration.Enabled = True
            text_NEstimate.Enabled = True
            text_SEstimate.Enabled = True
            text_KEstimate.Enabled = True
        Else
            lblVolume.ForeColor = Color.LightGray
            lblNConcentration.ForeColor = Color.LightGray
            lblSConcentration.ForeColor = Color.LightGray
            lblKConcentration.ForeColor = Color.LightGray
            lblNEstimate.ForeColor = Color.LightGray
            lblSEstimate.ForeColor = Color.LightGray
            lblKEstimate.ForeColor = Color.LightGray
            text_IrrigationVolume.Text = ""
            Text_NConcentration.Text = ""
            Text_SConcentration.Text = ""
            Text_KConcentration.Text = ""
            text_NEstimate.Text = ""
            text_SEstimate.Text = ""
            text_KEstimate.Text = ""
            text_IrrigationVolume.Enabled = False
            Text_NConcentration.Enabled = False
            Text_SConcentration.Enabled = False
            Text_KConcentration.Enabled = False
            text_NEstimate.Enabled = False
            text_SEstimate.Enabled = False
            text_KEstimate.Enabled = False
        End If

    End Sub

#End Region

#Region "Sugar Cane Data"

    ''' <summary>
    ''' SelectedItem(0) reads the first column of the selected row, which is ID in tables built by
    ''' PopulateSugarCombo. Only the plant crop class enables the plant type combo; its value and
    ''' the legume controls that depend on it are left unchanged here.
    ''' </summary>
    Private Sub Combo_CropClass_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Combo_CropClass.SelectedIndexChanged
        If Combo_CropClass.SelectedItem(0) = CROP_CLASS.CROP_PLANT Then
            Combo_PlantType.Enabled = True
            lblPlantType.ForeColor = Color.Black
        Else
            Combo_PlantType.Enabled = False
            lblPlantType.ForeColor = Color.LightGray
        End If


    End Sub

    ''' <summary>
    ''' A legume plant type enables the legume crop, harvested and dry mass rating controls. Any
    ''' other type first sets each to value 0, the placeholder or No row in the tables built here,
    ''' and then disables them, so no legume details stay selected for a non-legume crop.
    ''' </summary>
    Private Sub Combo_PlantType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Combo_PlantType.SelectedIndexChanged
        If Combo_PlantType.SelectedItem(0) = CROP_TYPE.Legume Then
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
            Combo_Harvested.Enabled = True
            lblHarvested.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True
            lblDryMassRating.ForeColor = Color.Black
        Else
            Combo_LegumeCrop.SelectedValue = 0
            Combo_Harvested.SelectedValue = 0
            Combo_DryMassRating.SelectedValue = 0

            Combo_LegumeCrop.Enabled = False
            lblLegumeType.ForeColor = Color.LightGray

            Combo_Harvested.Enabled = False
            lblHarvested.ForeColor = Color.LightGray

            Combo_DryMassRating.Enabled = False
            lblDryMassRating.ForeColor = Color.LightGray

        End If
    End Sub
#End Region

   

    End Class
