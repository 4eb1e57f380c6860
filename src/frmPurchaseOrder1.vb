' A Windows form for building, editing, saving and printing a laboratory purchase order made of
' barcoded sample items. The order lives in m_PO, and its POItemCollection feeds the sample grid,
' the product summary label, the save and the delete. Items are added or edited through the
' frmPurchaseOrderDetail dialog in viewOrderDetail, after which displayPO and displaySummary
' redraw the grid. Typing or leaving the order number runs CheckPO, which can load an existing
' order through loadOrder and locks the laboratory combo to that order's lab. saveDetail checks
' the order number, writes one LabTestPrelogged row per item through the shared data context, then
' links children to parents in a second pass; the save and print buttons all run it first.
Imports SoilMate.LabTest
Imports SoilMate.Data
Imports SoilMate.Recommendation

Public Class frmPurchaseOrder1

    ''' <summary>
    ''' One data context serves the form and is replaced only when an item fails to save, which
    ''' drops its pending changes. Every query, insert, delete and SubmitChanges
    ''' below goes through it, so rows it has already tracked are updated in place rather than
    ''' fetched again.
    ''' </summary>
    Private _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
    Private label_LatitudeGPS As Object
    Private m_labTestPreloggedUtil As LabTestPreloggedUtil
    Private m_labTestPreloggedChild(9) As LabTestPreloggedChild
    Private m_organisation As Organisation
    Private m_farm As Farm
    Private m_paddock As Paddock
    Private m_managementZone As ManagementZone
    Private m_paddockSection As PaddockSection
    Private m_seasonID As Seasons
    Private m_year As Integer
    Private m_evaluation As Data.Evaluation
    Private m_location As Data.Location
    Private m_locationSoilID As Integer
    Private m_lastError As String
    Private text_PaddockSection As System.Windows.Forms.TextBox
    Private text_GrowingSeasonSeason As System.Windows.Forms.TextBox
    Private m_gap As Double
    Private m_dataUtil As New DataUtil
    Private m_lastPO As String
    Private m_lastLabID As Integer
    Private m_lastTestTypeID As Integer
    Private m_PaddockID As Long?
    Private m_GPSDatumItem As GPSDatumItem
    Private m_GPSGridItem As GPSGridItem
    Private m_GPSFormatItem As GPSFormatItem
    Private m_GPSCoords As Boolean = False
    Private m_latitudeGPS As Double
    Private m_longitudeGPS As Double
    Private m_sampleTypeID As Integer? = Nothing
    Private m_PurchaseOrderNo As String = ""
    ''' <summary>
    ''' The order being edited. resetForm replaces it with an empty PurchaseOrder and loadOrder with
    ''' one built from an order number; the grid, summary, save, delete and print code all read its
    ''' POItemCollection.
    ''' </summary>
    Private m_PO As Data.PurchaseOrder
    ''' <summary>
    ''' Holds the item last returned by the detail dialog, or the item looked up by barcode in
    ''' loadPOItem, before it is passed to viewOrderDetail.
    ''' </summary>
    Private m_POItem As Data.PurchaseOrder.PurchaseOrderItem
    Private m_GrainData As GrainNData
    Private m_CotNData As CotNData
    Private m_SugarData As SugarcaneData

    ''' <summary>
    ''' 0 while the order is new and -1 once loadOrder has run. CheckPO offers to load an existing
    ''' order only while this is 0, and btnXNewPO_Click sets it back to 0.
    ''' </summary>
    Private m_editMode As Integer = 0

    Public Enum CROP_CLASS
        CROP_REPLANT = 1
        CROP_RATOON = 2
        CROP_PLANT = 3
    End Enum
    Public Enum CROP_TYPE
        Grass = 1
        Legume = 2
        Horticulture = 3
    End Enum
    Public Enum LEGUMES
        SoyBean = 1
        Peanut = 2
        Cowpea = 3
        Lablab = 4
    End Enum
    Private Enum Models
        Grain = 0
        Cotton = 1
    End Enum
    Public Enum SAMPLE_TYPE
        SOIL = 1
        PLANT_TISSUE = 2
        PLANT_SAP = 3
        WATER = 4
        COMBO = 5
        COMPOST_MANURE = 6
        FODDER = 7
        ENVIRONMENTAL = 8
    End Enum

    ''' <summary>
    ''' Wraps m_editMode; it takes the same values, 0 for a new order and -1 for a loaded one.
    ''' </summary>
    Private Property EditMode() As Integer
        Get
            Return m_editMode
        End Get
        Set(ByVal value As Integer)
            m_editMode = value
        End Set
    End Property
    ''' <summary>
    ''' Only the value present when the form loads matters, because frmPurchaseOrder_Load reads
    ''' m_PurchaseOrderNo once to decide whether to load an order.
    ''' </summary>
    Public Property PurchaseOrderNo() As String
        Get
            Return m_PurchaseOrderNo
        End Get
        Set(ByVal value As String)
            m_PurchaseOrderNo = value
        End Set
    End Property
    'Constructors
    Public Sub New(ByVal pPONo As String)

        ' An empty number opens the form for a new order; any other value makes the Load handler
        ' call loadOrder with it and lock the laboratory combo.
        Me.m_PurchaseOrderNo = pPONo
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconLabTestGroup

        m_labTestPreloggedUtil = New LabTestPreloggedUtil()

        'Saying the Min Size of this form solve my problem 
        Me.MinimumSize = New Size(Me.Size.Width, Me.Size.Height)

        ' Pairs with the SaveFormSettings call in frmPurchaseOrder_Closing, which passes the same
        ' empty key.
        RestoreFormSettings(Me, "", False)
    End Sub
    Public Property PaddockID() As Long?
        Get
            Return m_PaddockID
        End Get
        Set(ByVal Value As Long?)
            m_PaddockID = Value
        End Set
    End Property

    ''' <summary>
    ''' Counts the order's items: loadOrder sets it from the collection count and btnXDelete_Click
    ''' lowers it by one for each deleted barcode.
    ''' </summary>
    Private m_itemCtr As Integer = 0

    ''' <summary>
    ''' Nullable lab ID, filled from the laboratory combo and from displayPO. viewOrderDetail reads
    ''' its .Value, so it must hold a value before an item can be added.
    ''' </summary>
    Private m_LabID As Integer? = Nothing
    Public Property LabID() As Integer?
        Get
            Return m_LabID
        End Get
        Set(ByVal value As Integer?)
            m_LabID = value
        End Set
    End Property
    ''' <summary>
    ''' Order matters: resetForm first creates an empty order and 25 grid rows, then the combo is
    ''' filled with active labs, and only after that may loadOrder replace the order. Setting
    ''' SelectedValue at the end needs the combo to be filled already.
    ''' </summary>
    Private Sub frmPurchaseOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        resetForm()
        LoadCombo(Me.cboLaboratory, "Ref_Lab", "Active=1", Nothing, "LabID", "LabName")

        If m_PurchaseOrderNo <> "" Then
            loadOrder(m_PurchaseOrderNo)
            Me.cboLaboratory.Enabled = False
            Me.cboLaboratory.SelectedValue = m_PO.LabID
        End If
    End Sub
    Private Sub frmPurchaseOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SaveFormSettings(Me, "")
        m_dataUtil = Nothing
    End Sub
    ''' <summary>
    ''' Setting DialogResult closes a modal form by itself, so Close is called only when the form
    ''' was shown modeless.
    ''' </summary>
    Private Sub button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then Me.Close()
    End Sub
    ''' <summary>
    ''' sender is read late-bound; m_LabID stays unchanged when the selected value is not numeric.
    ''' </summary>
    Private Sub cboLaboratory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsNumeric(sender.selectedvalue.ToString) Then
            m_LabID = sender.selectedValue
        End If
    End Sub
    ''' <summary>
    ''' Printing happens only after a successful save, and it uses the ID of the record held by
    ''' m_labTestPreloggedUtil. The form then closes, and that record is reloaded in edit mode into
    ''' a new detail form so the user can continue from it.
    ''' </summary>
    Private Sub btnPrintSIFSOF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'If save is successful, print
        If saveDetail() Then
            'use values saved to print
            Dim tLabTestPrelogged As Integer?
            tLabTestPrelogged = Nothing
            tLabTestPrelogged = m_labTestPreloggedUtil.LabTestPrelogged.ID
            LabTestPreloggedUtil.PrintSIFSOF(tLabTestPrelogged, True)
            Me.Close()

            'if edit mode just close the form

            'if add mode, close the form and open a new form allowing the user to enter the total samples the user will be sending off to the lab
            m_labTestPreloggedUtil = New LabTestPreloggedUtil
            ' If the record cannot be loaded in edit mode, the method ends here without opening
            ' the detail form.
            If Not m_labTestPreloggedUtil.LoadLabTestPrelogged(EditModes.Edit, tLabTestPrelogged, Nothing, True, False) Then
                Exit Sub
            End If

            Dim frm As New frmDetailLabTestPrelogged2(m_labTestPreloggedUtil)
            frm.Show()
            ' The detail form is opened behind the other windows instead of taking focus.
            frm.SendToBack()
        End If

    End Sub
    ''' <summary>
    ''' Runs when the order number is confirmed. A blank number just unlocks the laboratory combo.
    ''' Otherwise a separate data context looks for a pre-logged row with this order number and a
    ''' lab, and the number is then normalised through m_PO.fixOrderNo. Any failure is reported in a
    ''' message box.
    ''' </summary>
    Private Sub CheckPO()
        If DataUtil.isBlank(Me.txtPurchaseOrderNo.Text) Then
            Me.cboLaboratory.Enabled = True
        Else
            Try
                ' A short-lived context is used here, so this lookup neither reads from nor adds
                ' to the rows tracked by _smDB.
                Dim sql As New Linq.SoilMate_LinqDataContext(g_connectionString)
                Dim lt As Linq.LabTestPrelogged = (From tblLT In sql.LabTestPreloggeds
                    Where tblLT.PurchaseOrderNo = txtPurchaseOrderNo.Text _
                    And tblLT.LabID.HasValue).FirstOrDefault
                ' The prompt appears only for a new order (m_editMode 0). After loadOrder sets -1,
                ' later calls from KeyDown or LostFocus do not ask again.
                If Not lt Is Nothing And Me.m_editMode = 0 Then
                    Me.cboLaboratory.Enabled = True
                    If MsgBox("Order # " & Me.txtPurchaseOrderNo.Text & " exists in the system.  " & _
                        "To load the order, click OK.  Otherwise click CANCEL to enter a different order number. " & vbCrLf & _
                        "Would you like to load the existing order?", MsgBoxStyle.Information Or MsgBoxStyle.OkCancel, "Order number") = MsgBoxResult.Ok Then
                        'Here we will load the PO on the form to allow the user to modify the order
                        loadOrder(Me.txtPurchaseOrderNo.Text)
                    End If
                    ' The lab is taken from the existing row and locked even if the user declines
                    ' to load it, so a known order number stays tied to its own lab.
                    Me.cboLaboratory.SelectedValue = lt.LabID.Value
                    Me.cboLaboratory.Enabled = False
                End If
                ' This runs both for new numbers and for found ones, so the text box always shows
                ' the fixOrderNo form of what was typed.
                txtPurchaseOrderNo.Text = m_PO.fixOrderNo(Me.txtPurchaseOrderNo.Text)
            Catch ex As Exception
                MsgBox("Error loading Purchase order : " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Purchase Order")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' m_PO is rebuilt from the order number, and the counter, grid and summary are refreshed from
    ''' its items. Setting m_editMode to -1 and disabling the box keeps the loaded order's number
    ''' from being changed.
    ''' </summary>
    Private Sub loadOrder(ByVal pPONo As String)
        m_PO = New Data.PurchaseOrder(pPONo)
        m_itemCtr = m_PO.POItemCollection.Count
        displayPO()
        displaySummary()
        m_editMode = -1 'lock the order number to prevent users from changing the order no
        txtPurchaseOrderNo.Enabled = False
    End Sub
    ''' <summary>
    ''' Builds one display row per order item. Each item is left-joined to its paddock section by
    ''' PaddockSectionID and to an existing lab test by barcode, and inner-joined to its test type,
    ''' so an item whose TestTypeID has no TestTypes row does not appear. Status is "Attached" when
    ''' the item already has a LabTestID, "Matched" when only a lab test with the same barcode
    ''' exists, and blank otherwise. Names default to "" when there is no paddock section.
    ''' </summary>
    Private Sub displayPO()
        Me.txtPurchaseOrderNo.Text = m_PO.PONo
        Me.cboLaboratory.SelectedValue = m_PO.LabID
        m_LabID = m_PO.LabID
        With m_PO
            ' The first source is an in-memory list, so the joins run as LINQ to Objects over the
            ' rows the tables return.
            Dim myReturn = (From x In .POItemCollection _
                            Group Join y In _smDB.PaddockSections On x.PaddockSectionID Equals y.PaddockSectionID Into grY = Group _
                            From y In grY.DefaultIfEmpty() _
                            Group Join y1 In _smDB.LabTests On x.BarCode Equals y1.Barcode Into grY1 = Group _
                            From y1 In grY1.DefaultIfEmpty() _
                            Join z In _smDB.TestTypes On x.TestTypeID Equals z.TestTypeID _
                            Select x.Sequence, x.DepthFrom, x.DepthTo, x.BarCode, x.TestTypeID, x.ParentBarcode, x.LabTestPreloggedID, _
                                Product = z.Code, _
                                Paddock = If(y IsNot Nothing, y.ManagementZone.Paddock.PaddockName, ""), _
                                Farm = If(y IsNot Nothing, y.ManagementZone.Paddock.Farm.FarmName, ""), _
                                TradingName = If(y IsNot Nothing, y.ManagementZone.Paddock.Farm.Organisation.OrganisationName, ""), _
                                Status = IIf(x.LabTestID.HasValue, "Attached", IIf(y1 IsNot Nothing, "Matched", ""))).ToList
            ' Items sort by Sequence first and then by depth range, so depths from 0 to 10 come
            ' before depths from 10 to 30 within the same sequence.
            Dim myList = (From x In myReturn Order By x.Sequence, x.DepthFrom, x.DepthTo Select x).ToList
            ' Rows are filled in place. The grid is first grown to Fixed + item-count rows when the
            ' 25 that resetForm creates are not enough.
            Dim rowToAdd As Integer = Me.grid_Samples.Rows.Fixed
            ' The grid is only ever enlarged here. For example, with 1 fixed row and 30 items the
            ' count becomes 31, while 10 items leave the existing rows as they are.
            If Me.grid_Samples.Rows.Count < rowToAdd + myList.Count Then
                Me.grid_Samples.Rows.Count = rowToAdd + myList.Count
            End If
            For Each item In myList
                With Me.grid_Samples.Rows(rowToAdd)
                    .Item("barcode") = item.BarCode
                    ' The product column comes from getProductCode, a separate lookup by
                    ' TestTypeID.
                    .Item("product") = getProductCode(item.TestTypeID)
                    .Item("TradingName") = item.TradingName
                    .Item("Farm") = item.Farm
                    .Item("Paddock") = item.Paddock
                    .Item("labtestpreloggedid") = item.LabTestPreloggedID
                    .Item("parentBarcode") = item.ParentBarcode
                    .Item("status") = item.Status

                    rowToAdd += 1
                End With
            Next

            ' This runs after every row is filled, because drawSampleTree works out parents and
            ' levels from the barcode and parentBarcode cells of other rows.
            Me.drawSampleTree()
        End With
    End Sub
    ''' <summary>
    ''' Returns "" when the ID is null or no TestType row is found. Otherwise it returns the second
    ''' column (index 1) of the first matching row as text.
    ''' </summary>
    Private Function getProductCode(ByVal ProductID As Integer?) As String
        Dim ProductCode As String = ""
        If ProductID.HasValue Then
            Dim dt As DataTable = m_dataUtil.getData("TestType", "TestTypeID", ProductID.Value)
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    ProductCode = dt.Rows(0).Item(1).ToString
                End If
            End If
        End If
        Return ProductCode
    End Function
    ''' <summary>
    ''' Each LoadCombo overload wraps one populateCombo overload of DataUtil and shows
    ''' DataUtil.lastError when filling fails. This one filters the rows with a criteria string and
    ''' uses the named ID and description columns.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal myCriteria As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Table, Combo, myCriteria, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, False, False) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' This overload fills the combo from the table's Description column, in ascending order.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        If Not m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Like the criteria version, but it uses the named ID and description columns with no filter
    ''' string.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Combo, Table, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' This overload keeps only the rows whose whereColumn equals whereID.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As System.Windows.Forms.ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal whereColumn As String, ByVal whereID As Long, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Combo, Table, whereColumn, whereID, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Puts a read-only text box of the same size, position and tab order in the combo's parent and
    ''' hides the combo. The new box is returned so the caller can keep a reference to it.
    ''' </summary>
    Private Function MakeTextBoxFromComboBox(ByVal combo As System.Windows.Forms.ComboBox, ByVal value As String) As System.Windows.Forms.TextBox
        Dim tb As New System.Windows.Forms.TextBox
        tb.Size = combo.Size
        tb.Location = combo.Location
        tb.ReadOnly = True
        tb.Text = value
        tb.TabIndex = combo.TabIndex
        combo.Parent.Controls.Add(tb)
        combo.Visible = False

        Return tb
    End Function
    ''' <summary>
    ''' Checks each non-blank item barcode against existing LabTestPrelogged rows. Messages build up
    ''' with a newline before every one after the first, for example "Barcode 'A' already exists."
    ''' followed by "Barcode 'B' already exists." The error provider on the grid shows them, and it
    ''' is cleared when no barcode clashes.
    ''' </summary>
    Private Function validateBarcodes(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim errorMsg As String = Nothing
        Dim tNewLine As String = Nothing
        For Each item As Data.PurchaseOrder.PurchaseOrderItem In m_PO.POItemCollection
            Dim tbl As Linq.LabTestPrelogged
            Dim tBarcode As String = item.BarCode
            If Not DataUtil.isBlank(tBarcode) Then
                tbl = (From x In _smDB.LabTestPreloggeds Where x.Barcode = tBarcode).FirstOrDefault
                If Not tbl Is Nothing Then
                    'display message error 
                    errorMsg &= tNewLine & "Barcode '" & tBarcode & "' already exists."
                    tNewLine = vbNewLine

                End If
            End If

        Next

        If Not errorMsg Is Nothing Then
            'display message error 
            error_Detail.SetError(grid_Samples, errorMsg)
            Return (False)
        Else
            error_Detail.SetError(grid_Samples, "")
            Return True
        End If

    End Function
    ''' <summary>
    ''' Returns True only when validation passes and every item saves without error. Each item is
    ''' written in its own Try with its own SubmitChanges, so items saved before a failure stay
    ''' saved. Parent links are set only after every item has saved.
    ''' </summary>
    Private Function saveDetail() As Boolean
        Dim tSaveDetailMessage As String = Nothing
        ' Putting focus in the order number box and then moving it to the grid raises the box's
        ' LostFocus, so CheckPO runs on the current text before validation whenever the box is
        ' enabled.
        txtPurchaseOrderNo.Focus()
        grid_Samples.Focus()
        Dim tEvaluation As Recommendation.Evaluation = Nothing
        Dim tError = False
        tError = tError Or Not validatePurchaseOrder()
        If Not tError Then
            If tEvaluation IsNot Nothing Then
                tError = tError Or Not validateBarcodes(grid_Samples)

            End If
        End If
        ' The error provider already shows the details; m_lastError holds only a short reason that
        ' the caller displays.
        If tError Then
            m_lastError = "Validation errors"
            saveDetail = False

            Exit Function
        End If


        Dim ctr As Integer = 0
        ' The numbered m_lastError markers record the last step reached; btnXSaveOrder_Click shows
        ' this text when saveDetail returns False.
        m_lastError = "[1] Validation completed."
        For Each item As Data.PurchaseOrder.PurchaseOrderItem In m_PO.POItemCollection
            Try
                Dim blnFound As Boolean = False
                Dim bln As Boolean = False
                Dim testID As Long
                ' When the lab already has a test with this barcode, its ID is copied onto the
                ' in-memory item.
                Dim tlt As Linq.LabTest = (From x In _smDB.LabTests Where x.Barcode = item.BarCode).FirstOrDefault
                If Not tlt Is Nothing Then
                    blnFound = True
                    testID = tlt.LabTestID
                    item.LabTestID = tlt.LabTestID
                End If
                m_lastError = "[2] Checking if matched barcode was found completed."


                ' An existing pre-logged row with the same barcode is updated in place. Otherwise
                ' a new row is created and bln marks it for insertion.
                Dim tlab As Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds Where x.Barcode = item.BarCode).FirstOrDefault

                If tlab Is Nothing Then
                    tlab = New Linq.LabTestPrelogged
                    bln = True
                    tlab.UniqueRefLocal = Nothing

                End If

                ' The order number and lab are copied from the controls for every item, so every
                ' saved row carries what the form currently shows.
                Me.m_PO.PONo = Me.txtPurchaseOrderNo.Text
                Me.m_PO.LabID = Me.cboLaboratory.SelectedValue
                With tlab
                    .Sequence = item.Sequence
                    .Barcode = item.BarCode
                    .PurchaseOrderNo = m_PO.PONo  'item.PurchaseOrderNo
                    .LabID = m_PO.LabID
                    ' Formatting to text with milliseconds and parsing it back keeps the date only
                    ' to the millisecond.
                    .SampleDate = CDate(Format(item.SampleDate, "yyyy-MM-ddTHH:mm:ss.fff"))
                    .TestTypeID = item.TestTypeID
                    .PaddockSectionID = item.PaddockSectionID
                    .Description = item.Description
                    .CropInfo = item.CropInfo
                    .EvaluationID = item.EvaluationID
                    .SampleDepthFrom = item.DepthFrom
                    .SampleDepthTo = item.DepthTo
                    .BulkDensity = item.BulkDensity
                    .LatitudeGPS = item.LatitudeGPS
                    .LongitudeGPS = item.LongitudeGPS
                    ' DateModified is set on every save, while DateCreated is set only for a newly
                    ' created row.
                    .DateModified = CDate(Format(Date.Now.ToLocalTime, "yyyy-MM-ddTHH:mm:ss.fff"))
                    If bln Then .DateCreated = CDate(Format(Date.Now.ToLocalTime, "yyyy-MM-ddTHH:mm:ss.fff"))
                    'if sugar cane
                    Select Case item.EvalModel
                        Case 20
                            If item.SugarcaneData IsNot Nothing Then
                                .AdjustedYieldPotential = item.SugarcaneData.AdjustedYieldPotential
                                .AvgBlockYield = item.SugarcaneData.AvgBlockYield
                                .DistrictID = item.SugarcaneData.DistrictID
                                .DistrictYieldPotential = item.SugarcaneData.DistrictYieldPotential
                                .Irrigation = item.SugarcaneData.Irrigation
                                .IrrigationVolume = item.SugarcaneData.IrrigationVolume
                                .K_Concentration = item.SugarcaneData.KConcentration
                                .K_Estimate = item.SugarcaneData.KEstimate
                                .LegumeCropHarvested = item.SugarcaneData.CropHarvested
                                .N_Concentration = item.SugarcaneData.NConcentration
                                .N_Estimate = item.SugarcaneData.NEstimate
                                .NonTestedNitricK = item.SugarcaneData.NonTestedNitricK
                                .S_Concentration = item.SugarcaneData.SConcentration
                                .S_Estimate = item.SugarcaneData.SEstimate
                                .Sugar_CropClassID = item.SugarcaneData.CropClassID
                                .Sugar_DryMass_RateID = item.SugarcaneData.DryMassRateID
                                .Sugar_LegumeCropID = item.SugarcaneData.LegumeCropID
                                .Sugar_MillByProduct_AppRate = item.SugarcaneData.MillByProductAppRate
                                .Sugar_MillByProductID = item.SugarcaneData.MillByProductID
                                .Sugar_PlantTypeID = item.SugarcaneData.PlantTypeID
                                ' Links to paddocks no longer associated are removed.
                                For Each oldLink In .LabTestPreloggedPaddocks.ToList()
                                    Dim stillLinked As Boolean = False
                                    For Each ass In item.SugarcaneData.AssociatedPaddocks
                                        If oldLink.PaddockID = ass Then stillLinked = True
                                    Next
                                    ' Removal is only queued here; it reaches the database with
                                    ' the item's SubmitChanges call.
                                    If Not stillLinked Then _smDB.GetTable(Of Linq.LabTestPreloggedPaddock)().DeleteOnSubmit(oldLink)
                                Next
                                ' Each associated paddock ID not yet linked becomes a
                                ' LabTestPreloggedPaddock row under this pre-logged record.
                                For Each ass In item.SugarcaneData.AssociatedPaddocks
                                    ' Example: existing links to paddocks 5 and 7 with associated
                                    ' paddocks 7 and 9 lead to link 5 being deleted, 7 kept and 9
                                    ' added.
                                    If Not .LabTestPreloggedPaddocks.Any(Function(p) p.PaddockID = ass) Then
                                        Dim tpaddock As New Linq.LabTestPreloggedPaddock
                                        With tpaddock
                                            .PaddockID = ass
                                        End With
                                        ' A child added to the row's collection is saved together
                                        ' with the parent when SubmitChanges runs.
                                        .LabTestPreloggedPaddocks.Add(tpaddock)
                                    End If
                                Next

                            End If
                        Case 17
                            ' Grain and cotton write the same location, planting, harvest, manure
                            ' and target-yield columns, each from its own data object.
                            If item.GrainData IsNot Nothing Then
                                .HarvestDate = item.GrainData.HarvestDate
                                .HarvestIndexAvg = item.GrainData.HarvestIndexAvg
                                .InCropN = item.GrainData.InCropN
                                .LocationID = item.GrainData.LocationID
                                .LocationSoilID = item.GrainData.LocationSoilID
                                .PlantingDate = item.GrainData.PlantingDate
                                .PUm1ManureApplicationID = item.GrainData.PUM1ManureApplicationID
                                .PUm2ManureApplicationID = item.GrainData.PUM2ManureApplicationID
                                .PUm3ManureApplicationID = item.GrainData.PUM3ManureApplicationID
                                .PUm4ManureApplicationID = item.GrainData.PUM4ManureApplicationID
                                .PUm1ManureRate = item.GrainData.PUM1ManureRate
                                .PUm2ManureRate = item.GrainData.PUM2ManureRate
                                .PUm3ManureRate = item.GrainData.PUM3ManureRate
                                .PUm4ManureRate = item.GrainData.PUM4ManureRate
                                .PUm1ManureTypeID = item.GrainData.PUM1ManureTypeID
                                .PUm2ManureTypeID = item.GrainData.PUM2ManureTypeID
                                .PUm3ManureTypeID = item.GrainData.PUM3ManureTypeID
                                .PUm4ManureTypeID = item.GrainData.PUM4ManureTypeID
                                .PUm1PastPaddockCropID = item.GrainData.PUM1PastPaddockCropID
                                .PUm2PastPaddockCropID = item.GrainData.PUM2PastPaddockCropID
                                .PUm3PastPaddockCropID = item.GrainData.PUM3PastPaddockCropID
                                .TargetProteinLow = item.GrainData.TargetProteinLow
                                .TargetProtein = item.GrainData.TargetProtein
                                .TargetProteinHigh = item.GrainData.TargetProteinHigh
                                .TargetYieldLow = item.GrainData.TargetYieldLow
                                .TargetYield = item.GrainData.TargetYield
                                .TargetYieldHigh = item.GrainData.TargetYieldHigh
                                .OverrideNTransferEfficiency = item.GrainData.UptakeEfficiency
                                .ZaddocksDays = item.GrainData.ZaddockDays
                            End If
                        Case 18
                            If item.CottonData IsNot Nothing Then
                                .CottonNAppliedPreplant = item.CottonData.AppliedPrePlant
                                .Cotton_BuildUp_Period_K = item.CottonData.BuildUpPeriodK
                                .Cotton_BuildUp_Period_P = item.CottonData.BuildUpPeriodP
                                .ClimateID = item.CottonData.ClimateID
                                .Cotton_GreenManure_FactorID = item.CottonData.GreenManureFactorID
                                .HarvestDate = item.CottonData.HarvestDate
                                .LocationID = item.CottonData.LocationID
                                .LocationSoilID = item.CottonData.LocationSoilID
                                .PlantingDate = item.CottonData.PlantingDate
                                .Cotton_PreviousCrop_FactorID = item.CottonData.PreviousCropFactorID
                                .Cotton_ProductionTypeID = item.CottonData.ProductionTypeID
                                .PUm1ManureApplicationID = item.CottonData.PUM1ManureApplicationID
                                .PUm2ManureApplicationID = item.CottonData.PUM2ManureApplicationID
                                .PUm3ManureApplicationID = item.CottonData.PUM3ManureApplicationID
                                .PUm4ManureApplicationID = item.CottonData.PUM4ManureApplicationID
                                .PUm1ManureRate = item.CottonData.PUM1ManureRate
                                .PUm2ManureRate = item.CottonData.PUM2ManureRate
                                .PUm3ManureRate = item.CottonData.PUM3ManureRate
                                .PUm4ManureRate = item.CottonData.PUM4ManureRate
                                .PUm1ManureTypeID = item.CottonData.PUM1ManureTypeID
                                .PUm2ManureTypeID = item.CottonData.PUM2ManureTypeID
                                .PUm3ManureTypeID = item.CottonData.PUM3ManureTypeID
                                .PUm4ManureTypeID = item.CottonData.PUM4ManureTypeID
                                .Cotton_SoilStructure_FactorID = item.CottonData.SoilStructureFactorID
                                .Cotton_SoilType_FactorID = item.CottonData.SoilTypeFactorID
                                .TargetYieldLow = item.CottonData.TargetYieldLow
                                .TargetYield = item.CottonData.TargetYield
                                .TargetYieldHigh = item.CottonData.TargetYieldHigh
                            End If
                    End Select
                End With

                ' Only new rows need InsertOnSubmit; an existing row is already tracked, so
                ' SubmitChanges writes the changes made to it.
                If bln = True Then
                    _smDB.LabTestPreloggeds.InsertOnSubmit(tlab)
                End If
                _smDB.SubmitChanges()
            Catch ex As Exception
                tSaveDetailMessage &= vbNewLine & "Error saving " & item.BarCode & " : " & ex.Message
                _smDB.Dispose()
                _smDB = New Linq.SoilMate_LinqDataContext(g_connectionString)
            End Try
            ctr += 1
        Next

        ' In VB a Nothing string compares equal to "", so this branch is taken only when at least
        ' one item failed.
        If tSaveDetailMessage <> "" Then
            MsgBox("An error was encountered saving this order : " & tSaveDetailMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Order")
            saveDetail = False
        Else
            ' Parents are resolved only after every item exists in the database, so a child can
            ' come before its parent in the collection. A child whose parent barcode has no row is
            ' left without a link.
            For Each item As Data.PurchaseOrder.PurchaseOrderItem In m_PO.POItemCollection
                If item.ParentBarcode <> "" Then
                    'find parent id
                    Dim parent As Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds Where x.Barcode = item.ParentBarcode).FirstOrDefault
                    If Not parent Is Nothing Then
                        'find child
                        Dim child As Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds Where x.Barcode = item.BarCode).FirstOrDefault
                        If Not child Is Nothing Then
                            child.ParentLabTestPreloggedID = parent.LabTestPreloggedID
                            _smDB.SubmitChanges()
                        End If
                    End If
                End If
            Next
            saveDetail = True
        End If

    End Function
    ''' <summary>
    ''' Checks the order number in this order, stopping at the first failure: it must not be blank;
    ''' after invalid characters are stripped (and written back to the box) it must be 20 characters
    ''' or fewer; it must not be pre-logged by a different method; and it must be valid for the
    ''' selected lab. For example, a number 22 characters long after stripping fails the length
    ''' check. The error provider is cleared only when every check passes.
    ''' </summary>
    Private Function validatePurchaseOrder() As Boolean
        If Not DataUtil.validateString(Me.txtPurchaseOrderNo.Text, False) Then
            Me.txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(Me.txtPurchaseOrderNo, "A Purchase Order number must be entered." & vbNewLine & m_dataUtil.lastError)
            Return False
        End If

        Me.txtPurchaseOrderNo.Text = DataUtil.stripInvalidCharacters(Me.txtPurchaseOrderNo.Text)
        If Me.txtPurchaseOrderNo.Text.Length > 20 Then
            Me.txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(Me.txtPurchaseOrderNo, "A Purchase Order number be 20 or less characters only." & vbNewLine & m_dataUtil.lastError)
            Return False
        End If

        Dim tlabtest As New Data.LabTestPrelogged(Data.LabTestPrelogged.ListModes.Prelogged)

        If tlabtest.poLoggedDiffType(Me.txtPurchaseOrderNo.Text, Nothing) Then
            Me.txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(Me.txtPurchaseOrderNo, "PO number " & Me.txtPurchaseOrderNo.Text & " is pre-logged using a different method, please check or use another PO number." & vbNewLine & m_dataUtil.lastError)
            Return False
        Else
            If Not tlabtest.isPONumberValid(Me.txtPurchaseOrderNo.Text, Me.cboLaboratory.SelectedValue) Then
                Me.txtPurchaseOrderNo.SelectAll()
                error_Detail.SetError(Me.txtPurchaseOrderNo, "An order with this PO exists for another lab, please check." & vbNewLine & m_dataUtil.lastError)
                Return False
            Else
                Me.error_Detail.SetError(Me.txtPurchaseOrderNo, "")
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Closes the form only after the user confirms.
    ''' </summary>
    Private Sub closeOrder()
        If MsgBox("Proceed to close the Order form?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub
    Private Sub btnCloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        closeOrder()
    End Sub
    Private Sub tab_Main_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Enter and Tab confirm the order number. The LostFocus handler also calls CheckPO, so it can
    ''' run more than once for the same number; m_editMode and the disabled box stop the load prompt
    ''' from coming back after an order is loaded.
    ''' </summary>
    Private Sub txtPurchaseOrderNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurchaseOrderNo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            CheckPO()
        End If
    End Sub
    ''' <summary>
    ''' Precondition: m_LabID must hold a value, because .Value throws InvalidOperationException
    ''' when it is empty. On OK the returned item replaces the item with the same barcode, or is
    ''' added if none exists; then sequences are renumbered and the grid and summary are redrawn.
    ''' The dialog is disposed whatever the result.
    ''' </summary>
    Public Sub viewOrderDetail(ByVal pEditMode As Boolean, Optional ByVal pOrderItem As Data.PurchaseOrder.PurchaseOrderItem = Nothing)
        Me.m_PO.LabID = m_LabID.Value
        Dim fOrderDetail As New frmPurchaseOrderDetail(pOrderItem, m_PO)

        Dim fOrderDetailResult As Integer = fOrderDetail.ShowDialog()
        If fOrderDetailResult = DialogResult.OK Then
            m_POItem = fOrderDetail.POItem
            ' Matching by barcode means a new item whose barcode is already in the order updates
            ' that item instead of adding a second one.
            If m_PO.barcodeInCollection(m_POItem.BarCode, Nothing, Nothing) Then
                m_PO.UpdateItem(m_POItem)
            Else
                m_PO.AddItem(m_POItem)
            End If
            m_PO.resetSequence()
            m_PO.PONo = Me.txtPurchaseOrderNo.Text
            ' After the first item is accepted the order number can no longer be changed, matching
            ' what loadOrder does.
            Me.txtPurchaseOrderNo.Enabled = False

            Me.displayPO()
            Me.displaySummary()
        End If

        fOrderDetail.Dispose()
        ' Lets pending paint messages run once the dialog has closed.
        System.Windows.Forms.Application.DoEvents()

    End Sub
    ''' <summary>
    ''' The numeric lab check protects viewOrderDetail, which reads m_LabID.Value. A Nothing item
    ''' makes the dialog start a new item.
    ''' </summary>
    Private Sub btnXAddBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXAddBarcode.Click
        If IsNumeric(Me.cboLaboratory.SelectedValue) Then
            m_POItem = Nothing
            viewOrderDetail(False, m_POItem)
        Else
            MsgBox("Please select a laboratory first.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Add Barcode")
        End If
    End Sub
    ''' <summary>
    ''' Groups the items by product code and writes one "count x code" line per group. For example,
    ''' three items of code X and one of code Y give the lines "3 x X" and "1 x Y".
    ''' </summary>
    Private Sub displaySummary()
        'Display Product code and total quantity
        Dim myList As List(Of Data.PurchaseOrder.PurchaseOrderItem) = m_PO.POItemCollection
        Dim result = (From x In myList _
                      Group By x.ProductCode Into g = Group _
                      Select ProductCode, ProductCount = g.Count()).ToList

        Me.lblSummary.Text = ""
        For Each item In result
            Me.lblSummary.Text &= item.ProductCount & " x " & item.ProductCode & vbNewLine
        Next

    End Sub
    ''' <summary>
    ''' Fills the grid from the first non-fixed row, sorted by TreeViewTag and then by
    ''' ParentBarcode, and redraws the tree. Unlike displayPO it does not enlarge the grid, so the
    ''' items must fit in the rows that already exist.
    ''' </summary>
    Private Sub refreshItems()

        Dim tRowIndex As Integer = Me.grid_Samples.Rows.Fixed
        Dim myList As List(Of Data.PurchaseOrder.PurchaseOrderItem) = m_PO.POItemCollection
        Dim result = (From x In myList Order By x.TreeViewTag, x.ParentBarcode _
                      Select x).ToList

        ' This gives column 1 cells an ellipsis button, whose click grid_Samples_CellButtonClick1
        ' handles.
        Me.grid_Samples.Cols(1).ComboList = "..."
        For Each item In result
            With Me.grid_Samples.Rows(tRowIndex)
                .Item("barcode") = item.BarCode
                .Item("product") = item.ProductCode
                .Item("paddock") = item.Paddock
                .Item("tradingName") = item.TradingName
                .Item("farm") = item.Farm
                .Item("labtestpreloggedid") = item.LabTestPreloggedID
                If Not item.ParentBarcode Is Nothing Then
                    .Item("parentBarCode") = item.ParentBarcode
                End If
                tRowIndex += 1
            End With

        Next

        Me.drawSampleTree()

    End Sub
    ''' <summary>
    ''' Skips the header row, found by its "barcode" caption. A row whose barcode is the parent of
    ''' any item becomes a node shaded rosy brown. A row that names a parent becomes a node one
    ''' level deeper than that parent, shaded wheat. Every other row is not a node. A row that is
    ''' both a parent and a child takes the parent branch, so its level is not changed. Any
    ''' exception ends the pass quietly, leaving the rows done so far in place.
    ''' </summary>
    Private Sub drawSampleTree()
        Try
            For Each row As C1.Win.C1FlexGrid.Row In grid_Samples.Rows
                If row("barcode").ToString.ToLower <> "barcode" Then
                    ' VB And evaluates both sides, so an empty row still fails the second test
                    ' even when isParent("") is True because some item has a blank parent.
                    If isParent(row("BarCode")) And row("BarCode") <> "" Then
                        row.IsNode = True
                        With row.Node
                            .Level = row.Node.Level
                        End With
                        With grid_Samples.GetCellRange(row.Index, 1, row.Index, grid_Samples.Cols.Count - 1).StyleNew
                            .BackColor = Color.RosyBrown
                            .ForeColor = Color.White

                        End With

                    Else
                        If row("ParentBarcode") IsNot Nothing And row("ParentBarcode") <> "" Then
                            row.IsNode = True
                            row.Node.Level = getParentLevel(row("ParentBarcode")) + 1
                            With grid_Samples.GetCellRange(row.Index, 1, row.Index, grid_Samples.Cols.Count - 1).StyleNew
                                .BackColor = Color.Wheat
                                .ForeColor = Color.Black
                            End With

                        Else : row.IsNode = False

                        End If

                    End If


                End If
            Next

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the node level of the first grid row carrying this barcode. Rows that raise an error
    ''' are skipped by the Catch. If no row matches, the function returns the Integer default of 0,
    ''' so such a child is placed at level 1.
    ''' </summary>
    Private Function getParentLevel(ByVal pBarcode As String) As Integer

        For Each row In grid_Samples.Rows
            Try
                If row("barcode") = pBarcode Then
                    Dim tNode As C1.Win.C1FlexGrid.Node = row.Node
                    Return tNode.Level

                End If
            Catch ex As Exception
            End Try
        Next
    End Function
    ''' <summary>
    ''' A linear scan of the order items: True as soon as any item names this barcode as its parent.
    ''' </summary>
    Private Function isParent(ByVal pBarcode As String) As Boolean
        Dim bln As Boolean = False
        For Each item In m_PO.POItemCollection
            If item.ParentBarcode = pBarcode Then
                bln = True
                Exit For
            End If
        Next
        Return bln
    End Function

    ''' <summary>
    ''' Pairs a value with display text. ToString returns the text, so a list or combo that shows
    ''' objects displays the text while the value stays available.
    ''' </summary>
    Public Class ValueAndText

        Public Sub New(ByVal value As Object, ByVal text As String)
            _value = value
            _text = text
        End Sub

        Private _value As Object
        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
            End Set
        End Property

        Private _text As String
        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return _text
        End Function

    End Class
    ''' <summary>
    ''' Leaving the order number box confirms the number in the same way as Enter.
    ''' </summary>
    Private Sub txtPurchaseOrderNo_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurchaseOrderNo.LostFocus
        CheckPO()
    End Sub

    ''' <summary>
    ''' AndAlso checks for a null selection before ToString is called, so an empty combo leaves
    ''' m_LabID unchanged.
    ''' </summary>
    Private Sub cboLaboratory_SelectedIndexChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLaboratory.SelectedIndexChanged
        If sender.selectedvalue IsNot Nothing AndAlso IsNumeric(sender.selectedvalue.ToString) Then
            m_LabID = sender.selectedValue
        End If
    End Sub

    ''' <summary>
    ''' RowSel &gt; 0 rules out the header row 0 and the -1 of no selection. A barcode whose
    ''' pre-logged row already has a LabTestID is refused. Otherwise, after confirmation, the item
    ''' leaves the collection and the grid, and its database row, if any, is deleted and submitted
    ''' at once, without waiting for Save.
    ''' </summary>
    Private Sub btnXDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXDelete.Click
        If Me.grid_Samples.RowSel > 0 Then
            Dim tRow As C1.Win.C1FlexGrid.Row = Me.grid_Samples.Rows(Me.grid_Samples.RowSel)
            Dim tBarcode As String = ""
            Dim tLabTestID As Boolean = False
            tBarcode = tRow("barcode")
            'removes item from collection and remove row from grid
            If tBarcode <> "" Then

                'check if in the system exists an order line with this barcode and no test results has been attached to it
                'if so, user will be able to delete it else, show error msg the we could not delete this item
                Dim tlab As Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds Where x.Barcode = tBarcode).FirstOrDefault
                If Not tlab Is Nothing Then
                    If tlab.LabTestID.HasValue Then
                        tLabTestID = True
                    End If
                End If
                If Not tLabTestID Then
                    If MsgBox("Proceed to delete the selected barcode?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Barcode") = MsgBoxResult.Yes Then
                        Me.m_PO.RemoveItem(tBarcode)
                        Me.grid_Samples.Rows.Remove(tRow)
                        If Not tlab Is Nothing Then
                            _smDB.LabTestPreloggeds.DeleteOnSubmit(tlab)
                            _smDB.SubmitChanges()
                        End If
                        Me.displaySummary()
                        m_itemCtr -= 1
                    End If
                Else
                    MsgBox("Lab test results data exists for this barcode.  To delete this barcode, please detach the lab test results first." & vbNewLine & _
                           "Please ensure that backup or hard copies of the recommendations for this barcode exists.", MsgBoxStyle.Information, "Order")
                End If
            Else
                MsgBox("Could not delete an empty row.", MsgBoxStyle.Information, "Barcode")
            End If
        Else
            MsgBox("Please select a barcode to delete.", MsgBoxStyle.Information, "Barcode")
        End If

    End Sub
    ''' <summary>
    ''' Only the column 1 ellipsis button opens an item, and only on rows that hold a barcode.
    ''' </summary>
    Private Sub grid_Samples_CellButtonClick1(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_Samples.CellButtonClick
        If e.Col = 1 Then
            Dim tRow As C1.Win.C1FlexGrid.Row = Me.grid_Samples.Rows(e.Row)
            If tRow.Item("barcode") <> "" Then
                Me.loadPOItem(True, tRow.Item("barcode"))
            End If

        End If
    End Sub
    ''' <summary>
    ''' Looks the item up by barcode and opens the detail dialog with it; the edit flag passed on
    ''' depends on whether the found item has a barcode.
    ''' </summary>
    Private Sub loadPOItem(ByVal isEdit As Boolean, ByVal pBarcode As String)
        m_POItem = m_PO.findItem(pBarcode)
        If m_POItem.BarCode <> "" Then
            viewOrderDetail(True, m_POItem)
        Else
            viewOrderDetail(False, m_POItem)
        End If

    End Sub
    ''' <summary>
    ''' Saves after confirmation, with a wait cursor. On failure m_lastError is shown. On success
    ''' the order is uploaded; an exception from uploadPO is caught without a message, and the
    ''' database rows committed by saveDetail remain.
    ''' </summary>
    Private Sub btnXSaveOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXSaveOrder.Click

        If MsgBox("Proceed to save this order?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            If Not saveDetail() Then
                MsgBox("An error occured : " & m_lastError, MsgBoxStyle.Critical, "Order")
            Else
                Try
                    m_PO.uploadPO(m_PO.PONo)
                Catch ex As Exception
                End Try
            End If

            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnXExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXExit.Click
        If MsgBox("Close Purchase Order form?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Setting m_editMode back to 0 lets CheckPO offer to load an existing order again for the next
    ''' number typed.
    ''' </summary>
    Private Sub btnXNewPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXNewPO.Click
        If MsgBox("OK to create new PO?" & vbNewLine & "Changes made to the current PO will be discarded if it has not been saved. To save changes made to current PO, click 'Cancel', then save.", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Order") = MsgBoxResult.Ok Then

            m_editMode = 0
            resetForm()

        End If
    End Sub
    ''' <summary>
    ''' Setting the row count to 1 and then to 25 removes every data row and creates empty ones.
    ''' Each non-header cell is then set to "", so the string comparisons in drawSampleTree and the
    ''' delete and cell-button handlers see "" instead of Nothing. A fresh empty PurchaseOrder
    ''' replaces the old one.
    ''' </summary>
    Private Sub resetForm()
        Me.txtPurchaseOrderNo.Enabled = True
        Me.txtPurchaseOrderNo.Text = ""
        Me.grid_Samples.Cols(1).ComboList = "..."
        Me.grid_Samples.Rows.Count = 1
        Me.grid_Samples.Rows.Count = 25
        m_PO = New Data.PurchaseOrder
        For Each row As C1.Win.C1FlexGrid.Row In grid_Samples.Rows
            If row.Index > 0 Then
                row("barcode") = ""
                row("product") = ""
                row("paddock") = ""
                row("tradingName") = ""
                row("farm") = ""
                row("labtestpreloggedid") = ""
                row("parentBarCode") = ""
                row("status") = ""
            End If
        Next

        Me.lblSummary.Text = ""
        txtPurchaseOrderNo.Focus()
    End Sub
    ''' <summary>
    ''' Prints both the SIF and SOF forms.
    ''' </summary>
    Private Sub btnXPrintSOF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXPrintSOF.Click
        printOrder(True)
    End Sub

    ''' <summary>
    ''' Passes False to printSOFSIF so the SIF form is not printed.
    ''' </summary>
    Private Sub btnSOFOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSOFOnly.Click
        printOrder(False)
    End Sub
    ''' <summary>
    ''' The order is saved first and printed only when the save succeeds. A missing argument counts
    ''' as True, so printOrder() prints the SIF as well.
    ''' </summary>
    Private Sub printOrder(Optional ByVal pPrintSIF As Boolean? = Nothing)
        If MsgBox("Proceed to print SIF/SOF form?" & vbNewLine & vbNewLine & "Order will be saved first before the report is generated.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
            If saveDetail() Then
                m_PO.printSOFSIF(m_PO.PONo, If(pPrintSIF Is Nothing, True, pPrintSIF))

            End If
        End If
    End Sub

End Class
