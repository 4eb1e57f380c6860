Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchaseOrder))
        Me.error_Detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.btnXNewPO = New DevComponents.DotNetBar.ButtonX
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboLaboratory = New System.Windows.Forms.ComboBox
        Me.txtPurchaseOrderNo = New System.Windows.Forms.TextBox
        Me.lblPO = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.c1LblMsg = New C1.Win.C1Input.C1Label
        Me.chkFav = New System.Windows.Forms.CheckBox
        Me.btnXDelete = New DevComponents.DotNetBar.ButtonX
        Me.btnXAddBarcode = New DevComponents.DotNetBar.ButtonX
        Me.grid_Samples = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnXExit = New DevComponents.DotNetBar.ButtonX
        Me.btnXPrintSOF = New DevComponents.DotNetBar.ButtonX
        Me.btnSOFOnly = New DevComponents.DotNetBar.ButtonItem
        Me.btnXSaveOrder = New DevComponents.DotNetBar.ButtonX
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblSummary = New System.Windows.Forms.Label
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder
        Me.c1Command1 = New C1.Win.C1Command.C1Command
        Me.c1cmdSave = New C1.Win.C1Command.C1Command
        Me.C1SuperTooltip1 = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.btnSavePO = New DevComponents.DotNetBar.ButtonItem
        Me.btnAddPO = New DevComponents.DotNetBar.ButtonItem
        Me.btnDeletePO = New DevComponents.DotNetBar.ButtonItem
        Me.btnPrintPO = New DevComponents.DotNetBar.ButtonItem
        Me.btnSOF = New DevComponents.DotNetBar.ButtonItem
        Me.btnSOFSIF = New DevComponents.DotNetBar.ButtonItem
        Me.lblFilterText = New DevComponents.DotNetBar.LabelItem
        Me.biClose = New DevComponents.DotNetBar.ButtonItem
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.c1LblMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_Samples, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox7.Controls.Add(Me.btnXNewPO)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.cboLaboratory)
        Me.GroupBox7.Controls.Add(Me.txtPurchaseOrderNo)
        Me.GroupBox7.Controls.Add(Me.lblPO)
        Me.GroupBox7.Location = New System.Drawing.Point(15, 55)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(407, 108)
        Me.GroupBox7.TabIndex = 38
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Purchase Order Detail"
        '
        'btnXNewPO
        '
        Me.btnXNewPO.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXNewPO.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXNewPO.Image = Global.SoilMate.My.Resources.Resources.add_icon
        Me.btnXNewPO.Location = New System.Drawing.Point(347, 34)
        Me.btnXNewPO.Name = "btnXNewPO"
        Me.btnXNewPO.Size = New System.Drawing.Size(32, 23)
        Me.btnXNewPO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXNewPO.TabIndex = 32
        Me.btnXNewPO.ThemeAware = True
        Me.btnXNewPO.Tooltip = "Add New PO"
        Me.btnXNewPO.Visible = False
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(13, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 20)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Laboratory"
        '
        'cboLaboratory
        '
        Me.cboLaboratory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLaboratory.ItemHeight = 13
        Me.cboLaboratory.Location = New System.Drawing.Point(122, 61)
        Me.cboLaboratory.Name = "cboLaboratory"
        Me.cboLaboratory.Size = New System.Drawing.Size(256, 21)
        Me.cboLaboratory.TabIndex = 28
        '
        'txtPurchaseOrderNo
        '
        Me.txtPurchaseOrderNo.Location = New System.Drawing.Point(122, 36)
        Me.txtPurchaseOrderNo.Name = "txtPurchaseOrderNo"
        Me.txtPurchaseOrderNo.Size = New System.Drawing.Size(218, 20)
        Me.txtPurchaseOrderNo.TabIndex = 27
        '
        'lblPO
        '
        Me.lblPO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPO.Location = New System.Drawing.Point(13, 36)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(104, 20)
        Me.lblPO.TabIndex = 30
        Me.lblPO.Text = "Purchase Order No."
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.AutoSize = True
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox5.Controls.Add(Me.c1LblMsg)
        Me.GroupBox5.Controls.Add(Me.chkFav)
        Me.GroupBox5.Controls.Add(Me.btnXDelete)
        Me.GroupBox5.Controls.Add(Me.btnXAddBarcode)
        Me.GroupBox5.Controls.Add(Me.grid_Samples)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(15, 175)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(1233, 65)
        Me.GroupBox5.TabIndex = 40
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Barcodes"
        '
        'c1LblMsg
        '
        Me.c1LblMsg.BackColor = System.Drawing.Color.White
        Me.c1LblMsg.BorderColor = System.Drawing.Color.Maroon
        Me.c1LblMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c1LblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1LblMsg.ForeColor = System.Drawing.Color.Maroon
        Me.c1LblMsg.Location = New System.Drawing.Point(162, 21)
        Me.c1LblMsg.Name = "c1LblMsg"
        Me.c1LblMsg.Size = New System.Drawing.Size(691, 22)
        Me.c1LblMsg.TabIndex = 48
        Me.c1LblMsg.Tag = Nothing
        Me.c1LblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.c1LblMsg.TextDetached = True
        Me.c1LblMsg.Visible = False
        '
        'chkFav
        '
        Me.chkFav.AutoSize = True
        Me.chkFav.Location = New System.Drawing.Point(1018, 23)
        Me.chkFav.Name = "chkFav"
        Me.chkFav.Size = New System.Drawing.Size(178, 17)
        Me.chkFav.TabIndex = 47
        Me.chkFav.Text = "View Favourite Evaluations Only"
        Me.chkFav.UseVisualStyleBackColor = True
        Me.chkFav.Visible = False
        '
        'btnXDelete
        '
        Me.btnXDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXDelete.Image = Global.SoilMate.My.Resources.Resources.trash__delete__16x16
        Me.btnXDelete.Location = New System.Drawing.Point(11, 20)
        Me.btnXDelete.Name = "btnXDelete"
        Me.btnXDelete.Size = New System.Drawing.Size(144, 23)
        Me.btnXDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXDelete.TabIndex = 26
        Me.btnXDelete.Text = "Delete Selected"
        Me.btnXDelete.ThemeAware = True
        '
        'btnXAddBarcode
        '
        Me.btnXAddBarcode.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXAddBarcode.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXAddBarcode.Image = Global.SoilMate.My.Resources.Resources.add_icon
        Me.btnXAddBarcode.Location = New System.Drawing.Point(859, 21)
        Me.btnXAddBarcode.Name = "btnXAddBarcode"
        Me.btnXAddBarcode.Size = New System.Drawing.Size(149, 23)
        Me.btnXAddBarcode.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXAddBarcode.TabIndex = 25
        Me.btnXAddBarcode.Text = "Add Barcode"
        Me.btnXAddBarcode.ThemeAware = True
        Me.btnXAddBarcode.Visible = False
        '
        'grid_Samples
        '
        Me.grid_Samples.AllowAddNew = True
        Me.grid_Samples.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_Samples.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grid_Samples.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_Samples.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grid_Samples.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grid_Samples.ColumnInfo = resources.GetString("grid_Samples.ColumnInfo")
        Me.grid_Samples.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grid_Samples.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_Samples.Location = New System.Drawing.Point(11, 49)
        Me.grid_Samples.Name = "grid_Samples"
        Me.grid_Samples.NewRowWatermark = "                Add Barcode"
        Me.grid_Samples.Rows.Count = 2
        Me.grid_Samples.Rows.DefaultSize = 17
        Me.grid_Samples.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.grid_Samples.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_Samples.ShowCursor = True
        Me.grid_Samples.ShowSort = False
        Me.grid_Samples.Size = New System.Drawing.Size(1203, 0)
        Me.grid_Samples.StyleInfo = resources.GetString("grid_Samples.StyleInfo")
        Me.grid_Samples.TabIndex = 24
        Me.grid_Samples.Tree.Column = 0
        Me.grid_Samples.Tree.Indent = 15
        Me.grid_Samples.Tree.LineColor = System.Drawing.Color.DarkGreen
        Me.grid_Samples.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Lines
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnXExit)
        Me.GroupBox6.Controls.Add(Me.btnXPrintSOF)
        Me.GroupBox6.Controls.Add(Me.btnXSaveOrder)
        Me.GroupBox6.Location = New System.Drawing.Point(1254, 61)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(322, 108)
        Me.GroupBox6.TabIndex = 42
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Visible = False
        '
        'btnXExit
        '
        Me.btnXExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXExit.BackColor = System.Drawing.Color.White
        Me.btnXExit.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnXExit.Image = Global.SoilMate.My.Resources.Resources.close_icon_X
        Me.btnXExit.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXExit.ImageTextSpacing = 2
        Me.btnXExit.Location = New System.Drawing.Point(216, 13)
        Me.btnXExit.Name = "btnXExit"
        Me.btnXExit.Size = New System.Drawing.Size(93, 89)
        Me.btnXExit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXExit.TabIndex = 2
        Me.btnXExit.ThemeAware = True
        Me.btnXExit.Tooltip = "Close Order Form"
        '
        'btnXPrintSOF
        '
        Me.btnXPrintSOF.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXPrintSOF.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnXPrintSOF.Image = Global.SoilMate.My.Resources.Resources.print
        Me.btnXPrintSOF.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXPrintSOF.ImageTextSpacing = 2
        Me.btnXPrintSOF.Location = New System.Drawing.Point(113, 13)
        Me.btnXPrintSOF.Name = "btnXPrintSOF"
        Me.btnXPrintSOF.Size = New System.Drawing.Size(93, 89)
        Me.btnXPrintSOF.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXPrintSOF.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSOFOnly})
        Me.btnXPrintSOF.TabIndex = 1
        Me.btnXPrintSOF.ThemeAware = True
        Me.btnXPrintSOF.Tooltip = "Print Sample Order Form and Sample Information Form"
        '
        'btnSOFOnly
        '
        Me.btnSOFOnly.Image = Global.SoilMate.My.Resources.Resources.pdf_icon_new
        Me.btnSOFOnly.Name = "btnSOFOnly"
        Me.btnSOFOnly.Text = "Print Sample Order Form Only"
        Me.btnSOFOnly.ThemeAware = True
        '
        'btnXSaveOrder
        '
        Me.btnXSaveOrder.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXSaveOrder.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnXSaveOrder.Image = Global.SoilMate.My.Resources.Resources._48_save
        Me.btnXSaveOrder.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXSaveOrder.ImageTextSpacing = 2
        Me.btnXSaveOrder.Location = New System.Drawing.Point(10, 12)
        Me.btnXSaveOrder.Name = "btnXSaveOrder"
        Me.btnXSaveOrder.Size = New System.Drawing.Size(93, 89)
        Me.btnXSaveOrder.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXSaveOrder.TabIndex = 0
        Me.btnXSaveOrder.ThemeAware = True
        Me.btnXSaveOrder.Tooltip = "Save Order"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblSummary)
        Me.GroupBox2.Location = New System.Drawing.Point(428, 55)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(820, 108)
        Me.GroupBox2.TabIndex = 47
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Order Summary"
        '
        'lblSummary
        '
        Me.lblSummary.AutoSize = True
        Me.lblSummary.Location = New System.Drawing.Point(17, 21)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(0, 13)
        Me.lblSummary.TabIndex = 1
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.c1Command1)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdSave)
        Me.C1CommandHolder1.Owner = Me
        '
        'c1Command1
        '
        Me.c1Command1.Image = CType(resources.GetObject("c1Command1.Image"), System.Drawing.Image)
        Me.c1Command1.Name = "c1Command1"
        Me.c1Command1.Text = "&New"
        '
        'c1cmdSave
        '
        Me.c1cmdSave.Image = CType(resources.GetObject("c1cmdSave.Image"), System.Drawing.Image)
        Me.c1cmdSave.Name = "c1cmdSave"
        Me.c1cmdSave.Text = "&Save"
        '
        'C1SuperTooltip1
        '
        Me.C1SuperTooltip1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.C1SuperTooltip1.Opacity = 1
        '
        'Bar1
        '
        Me.Bar1.AccessibleDescription = "Bar1 (Bar1)"
        Me.Bar1.AccessibleName = "Bar1"
        Me.Bar1.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.Bar1.AlwaysDisplayDockTab = True
        Me.Bar1.AntiAlias = True
        Me.Bar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Bar1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Bar1.CanAutoHide = False
        Me.Bar1.CanCustomize = False
        Me.Bar1.CanDockBottom = False
        Me.Bar1.CanDockLeft = False
        Me.Bar1.CanDockRight = False
        Me.Bar1.CanDockTab = False
        Me.Bar1.CanReorderTabs = False
        Me.Bar1.CanUndock = False
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Bar1.DockedBorderStyle = DevComponents.DotNetBar.eBorderType.Raised
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSavePO, Me.btnAddPO, Me.btnDeletePO, Me.btnPrintPO, Me.lblFilterText, Me.biClose})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.PaddingLeft = 20
        Me.Bar1.RoundCorners = False
        Me.Bar1.Size = New System.Drawing.Size(1576, 31)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Bar1.TabIndex = 48
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        Me.Bar1.WrapItemsDock = True
        '
        'btnSavePO
        '
        Me.btnSavePO.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSavePO.Image = Global.SoilMate.My.Resources.Resources.save_icon
        Me.btnSavePO.Name = "btnSavePO"
        Me.btnSavePO.Text = "Save"
        '
        'btnAddPO
        '
        Me.btnAddPO.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAddPO.Image = Global.SoilMate.My.Resources.Resources.Document_New_icon
        Me.btnAddPO.Name = "btnAddPO"
        Me.btnAddPO.Text = "New"
        Me.btnAddPO.Tooltip = "Create New PO"
        '
        'btnDeletePO
        '
        Me.btnDeletePO.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDeletePO.Image = Global.SoilMate.My.Resources.Resources.trash__delete__16x16
        Me.btnDeletePO.Name = "btnDeletePO"
        Me.btnDeletePO.Text = "Delete Order"
        '
        'btnPrintPO
        '
        Me.btnPrintPO.BeginGroup = True
        Me.btnPrintPO.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPrintPO.Image = Global.SoilMate.My.Resources.Resources.pdf_icon_new
        Me.btnPrintPO.Name = "btnPrintPO"
        Me.btnPrintPO.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSOF, Me.btnSOFSIF})
        Me.btnPrintPO.Text = "Print"
        '
        'btnSOF
        '
        Me.btnSOF.Name = "btnSOF"
        Me.btnSOF.Text = "SOF Only"
        '
        'btnSOFSIF
        '
        Me.btnSOFSIF.Name = "btnSOFSIF"
        Me.btnSOFSIF.Text = "SOF and SIF"
        '
        'lblFilterText
        '
        Me.lblFilterText.ForeColor = System.Drawing.Color.OliveDrab
        Me.lblFilterText.Name = "lblFilterText"
        '
        'biClose
        '
        Me.biClose.BeginGroup = True
        Me.biClose.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biClose.Image = Global.SoilMate.My.Resources.Resources.cancel_icon
        Me.biClose.Name = "biClose"
        Me.biClose.Text = "Close Window"
        Me.biClose.Tooltip = "Close PO List window"
        '
        'frmPurchaseOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(1478, 704)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPurchaseOrder"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Purchase Order"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.c1LblMsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_Samples, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#Region "DECLARATIONS"

#Region "Variables declared for MasterSoil Database access"
    ''' <summary>
    ''' Field initialisers run before the constructor body, so this context opens with whatever
    ''' g_connectionString holds when the form is created.
    ''' </summary>
    Private _smDB As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
#End Region

#Region "m_labTestPrelogged"
    ''' <summary>
    ''' The VB bound 9 gives ten slots, indexes 0 to 9.
    ''' </summary>
    Private m_labTestPreloggedChild(9) As LabTest.LabTestPreloggedChild       ' Array of prelogged tests
#End Region

#Region "Variables declared for Data util"
    Private m_dataUtil As New Data.DataUtil
#End Region

    'GPS Boolean
    Private m_GPSCoords As Boolean = False

    'Current SampleType
#End Region

#Region "Properties & Variables"

    ''' <summary>
    ''' Starts empty. The constructor overwrites it with its argument before the controls are built,
    ''' and the public PurchaseOrderNo property can change it afterwards.
    ''' </summary>
    Private m_PurchaseOrderNo As String = "" 'If a PurchaseOrderNo is set before the form loads, the PurchaseOrderNo is used as unique key and the data is retrieved and displayed
    ''' <summary>
    ''' Starts at 0. In this code it is read and written only through the private EditMode property.
    ''' </summary>
    Private m_editMode As Integer = 0
    Private m_itemCtr As Integer = 0
    ''' <summary>
    ''' Each form creates its own list form unless the caller replaces it through frmPOList.
    ''' </summary>
    Private m_poListFrm As New frmPOSearch1
    ''' <summary>
    ''' Set once, when the field initialisers run as the form is created, not when it is shown.
    ''' </summary>
    Private m_lastSampleDate As Date = Now
    ''' <summary>
    ''' Starts False, so FormClosing asks for confirmation unless something sets this to True first.
    ''' </summary>
    Private m_bJustSaved As Boolean = False

    ''' <summary>
    ''' Assigning a form here replaces the instance the field initialiser created. Later reads
    ''' return the caller's form.
    ''' </summary>
    Public Property frmPOList() As frmPOSearch1
        Get
            Return m_poListFrm
        End Get
        Set(ByVal Value As frmPOSearch1)
            m_poListFrm = Value
        End Set
    End Property

    Private Property EditMode() As Integer
        Get
            Return m_editMode
        End Get
        Set(ByVal Value As Integer)
            m_editMode = Value
        End Set
    End Property

    Public Property PurchaseOrderNo() As String
        Get
            Return m_PurchaseOrderNo
        End Get
        Set(ByVal Value As String)
            m_PurchaseOrderNo = Value
        End Set
    End Property

    ''' <summary>
    ''' The type is nullable, so a caller can pass Nothing. The value is stored as given, with no
    ''' checks.
    ''' </summary>
    Public Property PaddockID() As Long?
        Get
            Return m_PaddockID
        End Get
        Set(ByVal Value As Long?)
            m_PaddockID = Value
        End Set
    End Property

    ''' <summary>
    ''' The type is nullable, like PaddockID. The setter stores the value without validation.
    ''' </summary>
    Public Property LabID() As Integer?
        Get
            Return m_LabID
        End Get
        Set(ByVal Value As Integer?)
            m_LabID = Value
        End Set
    End Property
#End Region

#Region "New"
    ''' <summary>
    ''' The order number is stored before the controls are built; an empty string leaves the default
    ''' of no order.
    ''' </summary>
    Public Sub New(ByVal pPONo As String)
        ' This call is required by the Windows Form Designer.
        m_PurchaseOrderNo = pPONo
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconLabTestGroup

        ' Runs after InitializeComponent, so each form gets its own prelogged-test helper once its
        ' controls exist.
        m_labTestPreloggedUtil = New SoilMate.LabTest.LabTestPreloggedUtil


    End Sub
#End Region

#Region "Form Events"

    ''' <summary>
    ''' The workflow screen reloads on every close that goes ahead, whether or not the order was
    ''' saved.
    ''' </summary>
    Private Sub frmPurchaseOrder_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing


        If Not m_bJustSaved Then

            ' The question is skipped only when m_bJustSaved is True.
            If MsgBox("Are you sure you wish to close this Purchase Order screen and lose all changes?", MsgBoxStyle.YesNo + vbQuestion, "Order") = MsgBoxResult.Yes Then

                ' The reload runs only after the user answers Yes and the close goes ahead.
                g_frmWorkFlow.reloadData()

            Else

                ' Cancelling keeps the form open and skips the reload.
                e.Cancel = True

            End If
        Else

            ' After a save, the form closes without a prompt but still refreshes the workflow
            ' screen.
            g_frmWorkFlow.reloadData()

        End If

    End Sub

#End Region


End Class
