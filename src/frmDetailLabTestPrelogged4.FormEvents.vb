Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports C1.C1Excel
Imports ActiveReports
Imports System.IO
Imports System.Xml
Imports C1.Win.C1FlexGrid
Imports SoilMate.Data
Imports SoilMate.LabTest
Imports SoilMate.Linq

Partial Public Class frmDetailLabTestPrelogged4
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Each form opens its own data context on the shared connection string.
  ''' </summary>
  Private _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)

  ''' <summary>
  ''' A VB array declared with 9 has ten elements, indices 0 to 9.
  ''' </summary>
  Dim m_labTestPreloggedChild(9) As LabTestPreloggedChild
  Dim m_dataUtil As New SoilMate.Data.DataUtil
  Dim m_GPSCoords As Boolean = False
  Dim m_PurchaseOrderNo As String = ""
  Dim m_editMode As Integer = 0
  Dim m_itemCtr As Integer = 0

  Private Property EditMode() As Integer
    Get
      Return m_editMode
    End Get
    Set(ByVal value As Integer)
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

  ''' <summary>
  ''' The order number is stored before the designer code runs so that the Load handler can open
  ''' that order. An empty string opens a blank form.
  ''' </summary>
  Public Sub New(ByVal pPONo As String)

    ' This call is required by the designer.
    m_PurchaseOrderNo = pPONo
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.Icon = g_iconLabTestGroup

    'ensure underlying LabTestPrelogged business object is instantiated
    m_labTestPreloggedUtil = New LabTestPreloggedUtil()

    'set minimum size
    Me.MinimumSize = New System.Drawing.Size(Me.Size.Width, Me.Size.Height)

    ' Saved settings are applied after MinimumSize is fixed, so the minimum stays at the designed
    ' size and not the restored one.
    RestoreFormSettings(Me, "", False)
  End Sub

  Public Sub New(ByVal LabTestPreloggedUtil As LabTestPreloggedUtil)

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.Icon = g_iconLabTestGroup

    'ensure underlying LabTestPrelogged business object is instantiated
    If LabTestPreloggedUtil Is Nothing Then Throw New System.Exception("Valid LabTestPreloggedUtil object must be passed")
    ' The caller's object is used as given. m_PurchaseOrderNo stays empty, so Load only resets the
    ' form.
    m_labTestPreloggedUtil = LabTestPreloggedUtil

    'set minimum size
    Me.MinimumSize = New System.Drawing.Size(Me.Size.Width, Me.Size.Height)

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

  ' Page Event Handlers
  ' ===================
  Private Sub frmDetailLabTestPrelogged4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The form is reset first so that a loaded order overwrites the defaults rather than being
    ' mixed with them.
    resetForm()
    If m_PurchaseOrderNo <> "" Then
      loadOrder(m_PurchaseOrderNo)
    End If
  End Sub

  Private Sub prepCombos()
    ' m_PO must be assigned before this runs, because its LabID chooses the selected laboratory.
    ' Only active laboratories are listed.
    LoadCombo(cboLaboratory, "Ref_Lab", "Active=1", m_PO.LabID, "LabID", "LabName")
    LoadCombo(cboTradingName, "Organisation", Nothing, "OrganisationID", "OrganisationName")
    Dim sy As New SoilMate.Data.SeasonYear
    ' The default season from SeasonYear is preselected.
    LoadCombo(cboSeason, "Ref_Season", sy.getDefaultSeason, "SeasonID", "Description") 'use this code for automatic selection

    ' Load the Manage Barcode Grid Combo
    loadSurfaceBarcodes()
  End Sub

  ''' <summary>
  ''' Fills the combos and rows 1 to 9 with fixed sample values, so the grid must already have at
  ''' least ten rows.
  ''' </summary>
  Private Sub LoadTestData()

    txtPurchaseOrderNo.Text = "PO20130429A"

    cboLaboratory.Items.Add(New ComboBoxItem("0", "RALTEVIA"))
    cboLaboratory.Items.Add(New ComboBoxItem("1", "IPL"))
    cboLaboratory.Items.Add(New ComboBoxItem("2", "SGS"))
    cboLaboratory.SelectedIndex = 1

    txtSeasonYear.Text = "2013"
    cboSeason.Items.Add(New ComboBoxItem("0", "Winter"))
    cboSeason.Items.Add(New ComboBoxItem("1", "Spring"))
    cboSeason.Items.Add(New ComboBoxItem("2", "Summer"))
    cboSeason.Items.Add(New ComboBoxItem("3", "Autumn"))
    cboSeason.SelectedIndex = 1

    'Dumb Hier
    With grid_Samples
      .Rows(1).Item("Barcode") = "BP000123"
      .Rows(1).Item("Product") = "IP-SNB-01"
      .Rows(1).Item("TradingName") = "Ridgeway Agronomy Co"
      .Rows(1).Item("Farm") = "Mandarin Farms"
      .Rows(1).Item("Paddock") = "North End"

      ' make this node level 1 and expanded
      .Rows(1).IsNode = True
      Dim firstNode As C1.Win.C1FlexGrid.Node = .Rows(1).Node
      firstNode.Level = .Rows(1).Node.Level

      .Rows(2).Item("Barcode") = "BP000124"
      .Rows(2).Item("Product") = "IP-SNB-26"
      .Rows(2).Item("TradingName") = "Ridgeway Agronomy Co"
      .Rows(2).Item("Farm") = "Mandarin Farms"
      .Rows(2).Item("Paddock") = "North End"

      ' make this node level 1 and expanded
      .Rows(2).IsNode = True
      ' One level deeper than row 1 nests rows 2 and 3 under it in the outline.
      .Rows(2).Node.Level = .Rows(1).Node.Level + 1

      .Rows(3).Item("Barcode") = "BP000125"
      .Rows(3).Item("Product") = "IP-SNB-26"
      .Rows(3).Item("TradingName") = "Ridgeway Agronomy Co"
      .Rows(3).Item("Farm") = "Mandarin Farms"
      .Rows(3).Item("Paddock") = "North End"

      ' make this node level 1 and expanded
      .Rows(3).IsNode = True
      .Rows(3).Node.Level = .Rows(1).Node.Level + 1

      .Rows(4).Item("Barcode") = "BP000246"
      .Rows(4).Item("Product") = "IP-SNB-01"
      .Rows(4).Item("TradingName") = "Cleveland Rural"
      .Rows(4).Item("Farm") = "Strawberry Fields"
      .Rows(4).Item("Paddock") = "Forever"

      ' Rows 4 and 5 are plain rows outside any node group.
      .Rows(4).IsNode = False

      .Rows(5).Item("Barcode") = "BP000248"
      .Rows(5).Item("Product") = "IP-SNB-01"
      .Rows(5).Item("TradingName") = "Redlands Agriculture"
      .Rows(5).Item("Farm") = "Lennon McCartney Ent."
      .Rows(5).Item("Paddock") = "Roadside A"

      .Rows(5).IsNode = False

      .Rows(6).Item("Barcode") = "BP000367"
      .Rows(6).Item("Product") = "IP-SNB-01"
      .Rows(6).Item("TradingName") = "AgTech Industries Pty"
      .Rows(6).Item("Farm") = "Grain Growers QLD"
      .Rows(6).Item("Paddock") = "Wheat"

      ' make this node level 1 and expanded
      .Rows(6).IsNode = True
      Dim secondNode As C1.Win.C1FlexGrid.Node = .Rows(6).Node
      secondNode.Level = .Rows(6).Node.Level

      .Rows(7).Item("Barcode") = "BP000368"
      .Rows(7).Item("Product") = "IP-SNB-26"
      .Rows(7).Item("TradingName") = "AgTech Industries Pty"
      .Rows(7).Item("Farm") = "Grain Growers QLD"
      .Rows(7).Item("Paddock") = "Wheat"

      ' make this node level 1 and expanded
      .Rows(7).IsNode = True
      ' Rows 7 to 9 sit one level below row 6.
      .Rows(7).Node.Level = .Rows(6).Node.Level + 1

      .Rows(8).Item("Barcode") = "BP000369"
      .Rows(8).Item("Product") = "IP-SNB-26"
      .Rows(8).Item("TradingName") = "AgTech Industries Pty"
      .Rows(8).Item("Farm") = "Grain Growers QLD"
      .Rows(8).Item("Paddock") = "Wheat"

      ' make this node level 1 and expanded
      .Rows(8).IsNode = True
      .Rows(8).Node.Level = .Rows(6).Node.Level + 1

      .Rows(9).Item("Barcode") = "BP000370"
      .Rows(9).Item("Product") = "IP-SNB-26"
      .Rows(9).Item("TradingName") = "AgTech Industries Pty"
      .Rows(9).Item("Farm") = "Grain Growers QLD"
      .Rows(9).Item("Paddock") = "Wheat"

      ' make this node level 1 and expanded
      .Rows(9).IsNode = True
      .Rows(9).Node.Level = .Rows(6).Node.Level + 1
    End With
    ' Dumb Hier

    txtBarcode.Text = "BP000368" ' Surface Barcode

    cboProduct.Items.Add(New ComboBoxItem("0", "IP-SNB-26"))
    cboProduct.SelectedIndex = 0

    radSurface.Checked = False
    radDeep.Checked = True

    cboSurfaceBarcode.Items.Add(New ComboBoxItem("BP000367", "BP000367"))
    cboSurfaceBarcode.SelectedIndex = 0

    cboTradingName.Items.Add(New ComboBoxItem("1", "AgTech Industries Pty"))
    cboFarm.Items.Add(New ComboBoxItem("1", "Grain Growers QLD"))
    cboPaddock.Items.Add(New ComboBoxItem("1", "Wheat"))

    cboTradingName.SelectedIndex = 0
    cboFarm.SelectedIndex = 0
    cboPaddock.SelectedIndex = 0

    dteSampleDate.Value = "29-Apr-2013"

  End Sub

  ''' <summary>
  ''' Settings are saved on every close, whether the form closed through OK or Cancel.
  ''' </summary>
  Private Sub frmDetailLabTestPrelogged_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    SaveFormSettings(Me, "")

    m_dataUtil = Nothing

  End Sub

  ' Display Event Handlers
  ' ======================
  Private Sub button_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim myGridRow As C1.Win.C1FlexGrid.Row

    ' When saveDetail fails, no defaults are remembered and the form stays open showing
    ' m_lastError.
    If saveDetail() Then

      ' save defaults to the .ini file
      SaveSetting(modMain.ApplicationTitle(), Me.Name, "LastPONumberUsed", txtPurchaseOrderNo.Text)
      ' Concatenating "" turns a Nothing combo value into an empty string before it is saved.
      SaveSetting(modMain.ApplicationTitle(), Me.Name, "LastLabID", SoilMate.Data.DataUtil.comboValue(cboLaboratory) & "")
      'get the code number for the selected Product (was commodity/testTypeID) and save it.
      SaveSetting(modMain.ApplicationTitle(), Me.Name, "LastTestTypeID", If(CStr(getProductID(CStr(myGridRow.Item("Product")))), ""))

      If myGridRow.Item("SampleDepthFrom") IsNot Nothing Then SaveSetting(modMain.ApplicationTitle(), Me.Name, "SampleDepthFrom", CStr(myGridRow.Item("SampleDepthFrom")))
      If myGridRow.Item("SampleDepthTo") IsNot Nothing Then SaveSetting(modMain.ApplicationTitle(), Me.Name, "SampleDepthTo", CStr(myGridRow.Item("SampleDepthTo")))
      If myGridRow.Item("BulkDensity") IsNot Nothing Then SaveSetting(modMain.ApplicationTitle(), Me.Name, "BulkDensity", CStr(myGridRow.Item("BulkDensity")))

      If myGridRow.Item("Evaluation") IsNot Nothing Then
        ' The evaluation is remembered only when one is really chosen. Any text containing "[0]",
        ' including the no-evaluation entry, is skipped.
        If myGridRow.Item("Evaluation") <> "" And myGridRow.Item("evaluation") <> "<No Evaluation> [0]" And _
        Not myGridRow.Item("Evaluation").ToString.Contains("[0]") Then
          ' The stored value is the numeric ID taken from the evaluation text, not the text
          ' itself.
          SaveSetting(modMain.ApplicationTitle(), Me.Name, "EvaluationID", CStr(getEvalIDFromRow(CStr(myGridRow.Item("Evaluation"))).Value))
        End If
      End If
      If Me.m_paddockSection IsNot Nothing Then
        SaveSetting(modMain.ApplicationTitle(), Me.Name, "PaddockSectionID", CStr(m_paddockSection.ID))
      End If
      ' m_paddock and m_organisation are used without checks here, so a successful save must leave
      ' both set.
      SaveSetting(modMain.ApplicationTitle(), Me.Name, "PaddockID", CStr(Me.m_paddock.ID))
      SaveSetting(modMain.ApplicationTitle(), Me.Name, "FarmID", CStr(Me.m_paddock.FarmID))
      SaveSetting(modMain.ApplicationTitle(), Me.Name, "OrganisationID", CStr(Me.m_organisation.ID))

      'save the profiles (buitlins and extensions) for each paddock in the associated profile list
      SaveAssociatedProfileSetting(grid_Samples)

      ' A failure to create the web purchase order only shows a message. The local save has
      ' already succeeded, so the form still returns OK and closes.
      Try
        m_labTestPreloggedUtil.LabTestPrelogged.CreateSoilMateWebPO(m_labTestPreloggedUtil.LabTestPrelogged.ID)
      Catch ex As Exception
        MsgBox("Could not connect to the Fieldline Web services, please try again later.", MsgBoxStyle.Critical, "Save Sample Online")
      End Try

      ''set OK button as result
      Me.DialogResult = Windows.Forms.DialogResult.OK

      ''and close form if it's being used as modal dialog
      If Me.Modal = False Then
        Me.Close()
      End If
    Else
      MsgBox("Error updating details" & vbNewLine & "Error: " & m_lastError)
    End If

  End Sub

  Private Sub button_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    'set cancel button as result
    Me.DialogResult = Windows.Forms.DialogResult.Cancel

    'and close form if it's being used as modal dialog
    If Me.Modal = False Then
      Me.Close()
    End If

  End Sub

  Private Sub button_FarmPaddockSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim myExplorer As Explorer = Nothing
    Dim myID As Long
    Dim myResult As Windows.Forms.DialogResult

    'prompt user for selection
    With New frmTreeSelection
      ' The selection is copied out before Dispose, because the dialog is gone after the With
      ' block.
      myResult = .ShowDialog()
      If myResult = Windows.Forms.DialogResult.OK Then
        myExplorer = .SelectedExplorer
        myID = .SelectedID
      End If
      .Dispose()
    End With
    ' Pending messages are processed so the area under the closed dialog repaints before farm and
    ' paddock are repopulated.
    Windows.Forms.Application.DoEvents()

    'redisplay location
    If myResult = Windows.Forms.DialogResult.OK And myExplorer IsNot Nothing Then
      populateFarmPaddock(myExplorer, myID)
    End If
    ' Validation runs even when the selection was cancelled, so the current farm and paddock are
    ' always rechecked.
    validateFarmPaddock()

  End Sub

  Private Sub button_FarmPaddockAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim myExplorer As Explorer = Nothing
    Dim myID As Long
    Dim myResult As Windows.Forms.DialogResult

    'prompt user for selection
    'first just copy over selected farm from the tree (if it's a farm) and add it to the dropdown
    Dim parentFolder As Explorer = Nothing
    ' A new location is placed under the most specific current selection: paddock, then farm, then
    ' organisation. With none chosen, the parent is Nothing.
    If m_paddock IsNot Nothing Then
      parentFolder = m_paddock
    ElseIf m_farm IsNot Nothing Then
      parentFolder = m_farm
    ElseIf m_organisation IsNot Nothing Then
      parentFolder = m_organisation
    End If
    With New frmDetailLocationAdd(parentFolder)
      myResult = .ShowDialog()
      If myResult = Windows.Forms.DialogResult.OK Then
        myExplorer = .SelectedExplorer
        myID = .SelectedID
      End If
      .Dispose()
    End With
    Windows.Forms.Application.DoEvents()

    'redisplay location
    If myResult = Windows.Forms.DialogResult.OK And myExplorer IsNot Nothing Then
      populateFarmPaddock(myExplorer, myID)
    End If

  End Sub

  'validate change to Growing season Year
  Private Sub text_GrowingSeasonYear_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    ' Paddock combos are rebound only for a year that passes validation.
    If validateGrowingSeasonYear() Then
      'rebind paddock and PaddockSection combos with new GrowingSeason
      displayDetailFarmPaddockPaddockSection()
    End If
  End Sub

  Private Sub combo_GrowingSeasonSeason_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
    'rebind paddock and PaddockSection combos with new GrowingSeason
    displayDetailFarmPaddockPaddockSection()
  End Sub

  Private Sub button_SeasonYearSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim mySeasonYearList As New Data.SeasonYear
    Dim myFrmList As New frmListSelection(mySeasonYearList, Nothing, Nothing, False)

    ' Season and year change only on OK. Cancelling keeps the previous values.
    If myFrmList.ShowDialog = Windows.Forms.DialogResult.OK Then

      'get new selected season/year loaded
      mySeasonYearList.loadDetail(SoilMate.Data.EditModes.Edit, myFrmList.ID)

      'set GrowingSeason to ID
      m_seasonID = mySeasonYearList.SeasonID
      m_year = mySeasonYearList.GrowingYear
    End If
    myFrmList.Dispose()
  End Sub

  Private Sub button_EvaluationSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    ' -1 means no default evaluation is preselected.
    Dim myID As Long = -1

    Dim myFrmList As Frmlistselection

    'determine defaultID
    'if evaluation already is set,then use this by default
    'else use evaluation id cached in .ini file (if it exists)
    If m_evaluation Is Nothing Then
      Dim defaultIDString As String = GetSetting(ApplicationTitle(), "System", "DefaultEvaluationID", "")
      ' The cached ID is used only if it parses as a Long. Otherwise the list opens with no
      ' default.
      If m_dataUtil.validateLong(defaultIDString, False, False) Then
        myID = CLng(defaultIDString)
      End If
    Else
      myID = m_evaluation.ID
    End If

    'display combo of evaluations, setting combo to default evaluation
    myFrmList = New Frmlistselection(New Data.Evaluation, myID, New Data.AdviserEvaluation(Data.AdviserEvaluation.KeyCols.AdviserID, g_currentUserAdviserID), False)
    If myFrmList.ShowDialog = Windows.Forms.DialogResult.OK Then
      'create new Evaluation object if one is not set
      If m_evaluation Is Nothing Then m_evaluation = New Data.Evaluation

      'load selected Evaluation object
      If m_evaluation.loadDetail(EditModes.Edit, myFrmList.ID) Then
        'only save EvaluationID in .ini file
        SaveSetting(ApplicationTitle(), "System", "DefaultEvaluationID", CStr(myFrmList.ID))
      Else
        m_evaluation = Nothing
      End If

      'redisplay evaluation
      displayDetailEvaluation()
    End If
    myFrmList.Dispose()
  End Sub

  Private Sub button_LocationSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim defaultID As Long = -1

    Dim myFrmList As Frmlistselection


    'determine defaultID
    'if location already is set,then use this by default
    'else use location id cached in .ini file (if it exists)
    If m_location Is Nothing Then
      Dim defaultIDString As String = GetSetting(ApplicationTitle(), "System", "DefaultLocationID", "")
      If m_dataUtil.validateLong(defaultIDString, False, False) Then
        defaultID = CLng(defaultIDString)
      End If
    Else
      defaultID = m_location.ID
    End If

    'display combo of locations, setting combo to defaultLocationID
    myFrmList = New Frmlistselection(New Data.Location, defaultID, Nothing, False)
    With myFrmList
      If .ShowDialog = Windows.Forms.DialogResult.OK Then
        'create new Location object if one is not set
        If m_location Is Nothing Then m_location = New Data.Location

        'load selected Location object
        If m_location.loadDetail(EditModes.Edit, .ID) Then
          'only save LocationID in .ini file
          SaveSetting(ApplicationTitle(), "System", "DefaultLocationID", CStr(.ID))
        Else
          m_location = Nothing
        End If
      End If
      ' The list is disposed before the display refresh. The refresh reads only m_location, so it
      ' also runs after Cancel.
      .Dispose()

      'redisplay location
      displayDetailLocation()
    End With

  End Sub

  Private Sub combo_LocationSoil_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
  End Sub

  Private Sub button_GrainDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    populateDefaults(Models.Grain)
  End Sub

  Private Sub button_CottonDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    populateDefaults(Models.Cotton)
  End Sub

  Private Sub grid_AssociatedProfile_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    showBarcodeMatchRow(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row))
  End Sub

  Private Sub grid_GrainAssociatedProfile_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    setProducts(CType(sender, C1FlexGrid))
  End Sub

  Private Sub grid_Samples_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    showBarcodeMatchRow(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row))
    ' The last flag is False for the main samples grid and True for the surface grid.
    setMainEvaluation(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row), False, e)

    ' Column 6 is matched by index, so moving the Product column stops the product list from
    ' following the sample type.
    Select Case e.Col
      Case 6 ' Product
        Dim myGridRow As C1.Win.C1FlexGrid.Row

        myGridRow = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row)
        Call resetEvaluationFromSampleType(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), myGridRow)

    End Select


  End Sub

  ''' <summary>
  ''' A changed Product code updates m_sampleTypeID, and the product list of the same grid is then
  ''' reloaded for that type.
  ''' </summary>
  Private Sub resetEvaluationFromSampleType(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal myRow As C1.Win.C1FlexGrid.Row)
    Dim productCode As String = ""

    Dim oTS As TestType

    ' We need to store the SampleTypeID to retrieve the Products. Get it from the newly set TestTypeCode
    ' The link is defined in tblTestTypeGroup table. It is similar to sub getProductID.
    productCode = CStr(myRow("Product"))
    ' The first TestType with a matching Code gives the sample type. With no match, m_sampleTypeID
    ' and the product list are left unchanged.
    oTS = (From x In _smDB.TestTypes
           Where x.Code = productCode).FirstOrDefault()

    If oTS IsNot Nothing Then
      m_sampleTypeID = oTS.SampleTypeID
      ' Reset the Product List based on the new SampleType
      setProducts(myGrid)
    End If


  End Sub

  Private Sub grid_SurfaceSample_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    showBarcodeMatchRow(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row))
    ' True marks this as the surface-sample grid when setting the evaluation.
    setMainEvaluation(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row), True, e)

    Select Case e.Col
      Case 6 ' Product
        Dim myGridRow As C1.Win.C1FlexGrid.Row

        myGridRow = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid).Rows(e.Row)
        Call resetEvaluationFromSampleType(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), myGridRow)

    End Select

  End Sub

  Private Sub grid_Samples_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    ' The product list is rebuilt before every edit, so the dropdown matches the current
    ' m_sampleTypeID.
    setProducts(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
  End Sub
  Private Sub grid_SurfaceSample_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    setProducts(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
  End Sub

  Private Sub grid_Samples_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    showEvalParamForm(grid_Samples, e, True)
  End Sub
  Private Sub grid_SurfaceSample_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
  End Sub

End Class
