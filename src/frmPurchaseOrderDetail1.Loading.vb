' Loads one purchase-order item into this detail form and fills the form's lookup combos. The
' constructor keeps the item and its purchase order and takes the lab ID from the order.
' prepCombos fills the trading-name, season and product lists, with products limited to that lab,
' and loadPOItem copies the item's barcode, product, dates, depths, GPS and evaluation into the
' controls. Every LoadCombo overload goes through the shared DataUtil and warns with its last
' error on failure. The sugar section builds ID/description lists and fixed Yes/No and
' application-rate tables, and enables dependent inputs from the prelogged test's current values.
Imports SoilMate.Data

Partial Public Class frmPurchaseOrderDetail1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created when the form is constructed, so g_connectionString must already hold the connection
    ''' string by then.
    ''' </summary>
    Private _smDB As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

    ''' <summary>
    ''' VB array bounds are inclusive, so this holds ten slots, indices 0 through 9.
    ''' </summary>
    Private m_labTestPreloggedChild(9) As LabTest.LabTestPreloggedChild

    Private m_dataUtil As New SoilMate.Data.DataUtil
    Private m_commonFuncs As GPS_Functions
    Private m_GPSCoords As Boolean = False

    Private m_PurchaseOrderNo As String = ""
    ''' <summary>
    ''' Starts as Invalid until a mode is assigned through EditMode.
    ''' </summary>
    Private m_editMode As EditModes = EditModes.Invalid
    ''' <summary>
    ''' Integer copies of three recommendation evaluation model enum values: grain, cotton and
    ''' sugarcane, as the enum members are named.
    ''' </summary>
    Private Const EvalModelGrain As Integer = SoilMate.Recommendation.EvalModels.SoilMate_NPlanNGrain
    Private Const EvalModelCotton As Integer = SoilMate.Recommendation.EvalModels.SoilMate_NPlanNCotton
    Private Const EvalModelSugarCane As Integer = SoilMate.Recommendation.EvalModels.SoilMate_Sugarcane

    Private m_itemCtr As Integer = 0
    Private m_labID As Integer = 0
    Public Property LabID() As Integer
        Get
            Return m_labID
        End Get
        Set(ByVal value As Integer)
            m_labID = value
        End Set
    End Property

    Private Property EditMode() As EditModes
        Get
            Return m_editMode
        End Get
        Set(ByVal value As EditModes)
            m_editMode = value
        End Set
    End Property

    Public Property PurchaseOrderNo() As String
        Get
            Return m_PurchaseOrderNo
        End Get
        Set(ByVal value As String)
            m_PurchaseOrderNo = value
        End Set
    End Property

    Public Property POItem() As Data.PurchaseOrder.PurchaseOrderItem
        Get
            Return m_POItem
        End Get
        Set(ByVal value As Data.PurchaseOrder.PurchaseOrderItem)
            m_POItem = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the item and its order before InitializeComponent and copies LabID from the order, so
    ''' pPO must not be Nothing; prepCombos later filters products by this order's LabID.
    ''' </summary>
    Public Sub New(ByVal pOrderItem As Data.PurchaseOrder.PurchaseOrderItem, ByVal pPO As Data.PurchaseOrder)

        m_POItem = pOrderItem
        m_PO = pPO
        m_labID = m_PO.LabID

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconLabTestGroup
    End Sub

    Public Property PaddockID() As System.Nullable(Of Long)
        Get
            Return m_PaddockID
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            m_PaddockID = value
        End Set
    End Property

    Private Sub loadPOItem()
        ' An item with no barcode is treated as blank: no control is filled and the form keeps its
        ' defaults.
        If m_POItem.BarCode IsNot Nothing Then
            displayGPS(m_POItem)
            With m_POItem
                txtBarcode.Text = .BarCode
                cboProduct.SelectedValue = .TestTypeID
                setOrgSelection(.PaddockSectionID)

                dteSampleDate.Value = .SampleDate


                ' A parent barcode selects the Deep option and the matching surface barcode;
                ' without one, Surface is chosen.
                If .ParentBarcode IsNot Nothing Then
                    radDeep.Checked = True

                    Dim i As Integer = 0
                    ' Matches by each item's ToString, so the combo must already hold its items.
                    ' If several match, the last one stays selected, and if none match, the
                    ' selection is left unchanged.
                    For Each itm In cboSurfaceBarcode.Items
                        If itm.ToString = .ParentBarcode Then cboSurfaceBarcode.SelectedIndex = i
                        i += 1
                    Next
                Else
                    radSurface.Checked = True
                End If

                txtDescription.Text = .Description
                txtCropInfo.Text = .CropInfo

                ' Each optional number is written only when present, so a missing depth or density
                ' leaves whatever text the box already had.
                If .DepthFrom.HasValue Then txtDepthFrom.Text = .DepthFrom.Value
                If .DepthTo.HasValue Then txtDepthTo.Text = .DepthTo.Value
                If .BulkDensity.HasValue Then txtBulkDensity.Text = .BulkDensity.Value

                If Not .LatitudeGPS Is Nothing Then text_LatitudeGPS.Text = CStr(.LatitudeGPS.Value)
                If Not .LongitudeGPS Is Nothing Then text_LongitudeGPS.Text = CStr(.LongitudeGPS.Value)

                ' With no evaluation, the displayed text is cleared rather than left showing an
                ' earlier value.
                If Not .EvaluationID Is Nothing Then
                    cboEvaluation.SelectedValue = .EvaluationID
                Else
                    cboEvaluation.Text = ""
                End If

                ' Once the item is linked to a lab test the barcode is locked; only unlinked items
                ' can have it edited.
                If .LabTestID.HasValue Then
                    txtBarcode.Enabled = False
                Else
                    txtBarcode.Enabled = True
                End If

            End With
        End If
    End Sub

    Private Sub prepCombos()
        ' The five-argument overload is used with no preselection. The season list preselects the
        ' default season. Products use the filtered overload and show Code for each TestType row
        ' whose LabID equals the order's lab.
        LoadCombo(cboTradingName, "Organisation", Nothing, "OrganisationID", "OrganisationName")

        Dim sy As New SoilMate.Data.SeasonYear

        LoadCombo(cboSeason, "Ref_Season", sy.getDefaultSeason, "SeasonID", "Description")

        LoadCombo(cboProduct, "TestType", Nothing, "LabID", m_PO.LabID, "TestTypeID", "Code")

        loadSurfaceBarcodes()

        setPaddockList()
    End Sub

    Private Sub frmPurchaseOrderDetail_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Saves the form's settings before dropping the DataUtil reference; any LoadCombo or
        ' getProductCode call after this would fail on Nothing.
        SaveFormSettings(Me, "")
        m_dataUtil = Nothing
    End Sub

    ''' <summary>
    ''' Lets the user choose a season-year. On OK the choice is loaded by ID, and its season and
    ''' growing year are copied into m_seasonID and m_year; otherwise both keep their values. The
    ''' dialog is disposed either way.
    ''' </summary>
    Private Sub button_SeasonYearSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sy As New SoilMate.Data.SeasonYear
        Dim frmsel As New frmListSelection(sy, Nothing, Nothing, False)
        If frmsel.ShowDialog = Windows.Forms.DialogResult.OK Then
            sy.loadDetail(EditModes.Edit, CLng(frmsel.ID))
            m_seasonID = CInt(sy.SeasonID)
            m_year = CInt(sy.GrowingYear)
        End If

        frmsel.Dispose()
    End Sub

    ''' <summary>
    ''' All four LoadCombo overloads share one rule: if DataUtil reports failure, a warning naming
    ''' the combo, the table and DataUtil.lastError is shown, and loading continues with the next
    ''' call.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal myCriteria As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Table, Combo, myCriteria, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, False, False) Then MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        If Not m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) Then MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Combo, Table, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True) Then MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Filtered form: only rows where whereColumn equals whereID are loaded, for example TestType
    ''' rows whose LabID is the order's lab.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal whereColumn As String, ByVal whereID As Long, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Combo, Table, whereColumn, whereID, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True) Then MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Overlays a read-only text box with the combo's size, position and tab index on the same
    ''' parent, then hides the combo, so the value stays visible but cannot be changed. The caller
    ''' gets the new box back.
    ''' </summary>
    Private Function MakeTextBoxFromComboBox(ByVal combo As ComboBox, ByVal value As String) As TextBox
        Dim txt As New TextBox()
        txt.Size = combo.Size
        txt.Location = combo.Location
        txt.ReadOnly = True
        txt.Text = value
        txt.TabIndex = combo.TabIndex
        combo.Parent.Controls.Add(txt)
        combo.Visible = False

        Return txt
    End Function

    ''' <summary>
    ''' Loads the paddock section for editing and saves it within the caller's transaction, so the
    ''' save commits or rolls back with the rest. On failure, m_lastError takes the section's error
    ''' and False is returned.
    ''' </summary>
    Private Function updateSoilTexture(ByVal PaddockSectionID As Integer, ByVal trn As SqlClient.SqlTransaction) As Boolean
        Dim objPaddockSections As New Data.PaddockSection

        objPaddockSections.loadDetail(EditModes.Edit, PaddockSectionID)

        If Not objPaddockSections.updateDetail(trn) Then
            m_lastError = "Error updating Paddock Section  - " & objPaddockSections.LastError
            Return False
        End If
        Return True
    End Function

    Private Sub saveDetaiLocation(ByVal LabTestPrelogged As Data.LabTestPrelogged)
    End Sub

    Private Function getProductID(ByVal product As String) As Integer
        Return 0
    End Function

    Private Function getProductCode(ByVal ProductID As System.Nullable(Of Int32)) As String
        Dim _retID As String = ""

        If ProductID.HasValue Then
            ' Looks up the TestType row by its ID. Column 1 is read by position, so the result
            ' depends on the table's column order. No ID, a Nothing table or no rows all give an
            ' empty string.
            Dim dt As DataTable = m_dataUtil.getData("TestType", "TestTypeID", ProductID.Value)

            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    _retID = dt.Rows(0)(1).ToString
                End If
            End If
        End If

        Return _retID
    End Function


#Region "Sugar Combo Stuff"

    ''' <summary>
    ''' Builds an ID/Description table from any sequence whose items expose ID and Description, read
    ''' by late binding. A placeholder is put at the top, the table is bound and _myDefault is
    ''' selected. For example, items with IDs 4 and 7 give rows 0 "[Select]", 4, 7, and a default of
    ''' 0 selects the placeholder.
    ''' </summary>
    Private Sub PopulateSugarCombo(ByVal _myDataSource As Object, ByVal _myCombo As ComboBox, ByVal _myDefault As Integer, Optional ByVal DefaultText As String = "[Select]")
        Dim dSugarCombos As New DataTable
        dSugarCombos.Columns.Add("ID", GetType(Integer))
        dSugarCombos.Columns.Add("Description", GetType(String))

        Dim dr As DataRow
        For Each obj In _myDataSource
            dr = dSugarCombos.NewRow
            dr("ID") = obj.ID
            dr("Description") = obj.Description
            dSugarCombos.Rows.Add(dr)
            dSugarCombos.AcceptChanges()
        Next

        dr = dSugarCombos.NewRow
        dr("ID") = 0
        dr("Description") = DefaultText
        ' Inserted at index 0 after the loop, so the placeholder stays first whatever the source
        ' order; its ID is 0.
        dSugarCombos.Rows.InsertAt(dr, 0)

        dSugarCombos.AcceptChanges()


        _myCombo.DataSource = dSugarCombos
        _myCombo.DisplayMember = "Description"
        _myCombo.ValueMember = "ID"
        _myCombo.SelectedValue = _myDefault
    End Sub

    Private Sub LoadSugarCombos()
        ' A separate data context is opened for these lookups.
        Dim smData As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

        ' One variable is reused for every list. Each non-null ID replaces the previous value, and
        ' a null ID leaves the value from an earlier list in place.
        Dim _myDefault As Integer = 0

        Dim qrySugarDistricts = (From x In smData.Ref_SugarDistricts Select x).OrderBy(Function(x) x.DistrictName)
        ' ToList runs the ordered query now, giving ID and name pairs sorted by district name.
        Dim SugarDistricts = (From x In qrySugarDistricts Select New IDDescription(Of Integer, String)(x.SugarDistrictID, x.DistrictName)).ToList
        If m_labTestPreloggedUtil.LabTestPrelogged.DistrictID IsNot Nothing Then _myDefault = CInt(m_labTestPreloggedUtil.LabTestPrelogged.DistrictID)


        Dim qrySugarCropClasses = (From x In smData.Ref_Sugar_CropClasses Select x).OrderBy(Function(x) x.Description)
        Dim SugarCropClasses = (From x In qrySugarCropClasses Select New IDDescription(Of Integer, String)(x.Sugar_CropClassID, x.Description)).ToList
        If m_labTestPreloggedUtil.LabTestPrelogged.CropClassID IsNot Nothing Then _myDefault = CInt(m_labTestPreloggedUtil.LabTestPrelogged.CropClassID)

        Dim qrySugarPlantType = (From x In smData.Ref_Sugar_PlantTypes Select x).OrderBy(Function(x) x.Description)
        Dim SugarPlantType = (From x In qrySugarPlantType Select New IDDescription(Of Integer, String)(x.Sugar_PlantTypeID, x.Description)).ToList
        If m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID IsNot Nothing Then _myDefault = CInt(m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID)

        Dim qrySugarLegumeCrops = (From x In smData.Ref_Sugar_LegumeCrops Select x).OrderBy(Function(x) x.Description)
        Dim SugarLegumeCrops = (From x In qrySugarLegumeCrops Select New IDDescription(Of Integer, String)(x.Sugar_LegumeCropID, x.Description)).ToList
        If m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID IsNot Nothing Then _myDefault = CInt(m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID)

        ' Null leaves the legume, harvested and dry-mass inputs as they are. Otherwise the value
        ' converted to Boolean (non-zero counts as True) turns all three on or off together.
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

        ' Fixed two-row table: ID 0 is "No" and ID 1 is "Yes".
        Dim dYesNo As New DataTable
        dYesNo.Columns.Add("ID", GetType(Integer))
        dYesNo.Columns.Add("Description", GetType(String))

        Dim dr As DataRow
        dr = dYesNo.NewRow
        dr("ID") = 0
        dr("Description") = "No"
        dYesNo.Rows.Add(dr)
        dYesNo.AcceptChanges()
        dr = dYesNo.NewRow
        dr("ID") = 1
        dr("Description") = "Yes"
        dYesNo.Rows.Add(dr)
        dYesNo.AcceptChanges()

        Dim qrySugarDryMass_Rate = (From x In smData.Ref_Sugar_DryMass_Rates Select x).OrderBy(Function(x) x.DryMassRate)
        ' The display text appends the rate in brackets, for example a description "Low" with rate
        ' 5 shows as "Low(5)".
        Dim SugarDryMass_Rate = (From x In qrySugarDryMass_Rate Select New IDDescription(Of Integer, String)(x.Sugar_DryMass_RateID, x.Description & "(" & x.DryMassRate.ToString() & ")")).ToList
        If m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID IsNot Nothing Then _myDefault = CInt(m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID)

        Dim dYesNo2 As New DataTable
        dYesNo2.Columns.Add("ID", GetType(Integer))
        dYesNo2.Columns.Add("Description", GetType(String))

        dr = dYesNo2.NewRow
        dr("ID") = 0
        dr("Description") = "No"
        dYesNo2.Rows.Add(dr)
        dYesNo2.AcceptChanges()
        dr = dYesNo2.NewRow
        dr("ID") = 1
        dr("Description") = "Yes"
        dYesNo2.Rows.Add(dr)
        dYesNo2.AcceptChanges()

        ' Ordered by ID, not by description like the other lists.
        Dim qrySugarMillByProducts = (From x In smData.Ref_Sugar_MillByProducts Select x).OrderBy(Function(x) x.Sugar_MillByProductID)
        Dim SugarMillByProducts = (From x In qrySugarMillByProducts Select New IDDescription(Of Integer, String)(x.Sugar_MillByProductID, x.Description)).ToList
        If m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID IsNot Nothing Then _myDefault = CInt(m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID)


        ' Each rate ID is the upper bound of its band: 100 is under 100, 200 covers 100 to 200,
        ' 300 covers 200 to 300. ID 0 is the "[Select]" placeholder.
        Dim dAppRate As New DataTable
        dAppRate.Columns.Add("ID", GetType(Integer))
        dAppRate.Columns.Add("Description", GetType(String))

        dr = dAppRate.NewRow
        dr("ID") = 0
        dr("Description") = "[Select]"
        dAppRate.Rows.Add(dr)
        dAppRate.AcceptChanges()
        dr = dAppRate.NewRow
        dr("ID") = 100
        dr("Description") = "< 100"
        dAppRate.Rows.Add(dr)
        dAppRate.AcceptChanges()
        dr = dAppRate.NewRow
        dr("ID") = 200
        dr("Description") = "100 - 200"
        dAppRate.Rows.Add(dr)
        dAppRate.AcceptChanges()
        dr = dAppRate.NewRow
        dr("ID") = 300
        dr("Description") = "200 - 300"
        dAppRate.Rows.Add(dr)
        dAppRate.AcceptChanges()

        ' The application-rate input is enabled only when a mill by-product ID has been recorded.
        If m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID IsNot Nothing Then
            enableAppRate(True)
        Else
            enableAppRate(False)
        End If

        ' Paddocks are loaded last, after every lookup above.
        LoadSugarPaddocks()
    End Sub

#End Region

End Class
