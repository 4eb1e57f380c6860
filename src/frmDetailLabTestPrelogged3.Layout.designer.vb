Partial Class frmDetailLabTestPrelogged3
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetailLabTestPrelogged3))
        Me.button_Cancel = New System.Windows.Forms.Button
        Me.button_Ok = New System.Windows.Forms.Button
        Me.error_Detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.label_BarcodeMatch = New System.Windows.Forms.Label
        Me.btnPrintSIFSOF = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdSamples = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.gridSamples = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.chkFavorites = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtPurchaseOrderNo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCropInfo = New System.Windows.Forms.Label
        Me.txtCropInfo = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboLaboratory = New System.Windows.Forms.ComboBox
        Me.text_Description = New System.Windows.Forms.TextBox
        Me.label_Description = New System.Windows.Forms.Label
        Me.btnAddMore = New System.Windows.Forms.Button
        Me.btnDeleteSelected = New System.Windows.Forms.Button
        Me.ExplorerBar = New DevComponents.DotNetBar.ExplorerBar
        Me.ebgActions = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem
        Me.ebgButtonSaveChanges = New DevComponents.DotNetBar.ButtonItem
        Me.ebgButtonDelete = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
        Me.ebgPrinting = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.ebgButtonSaveDraft = New DevComponents.DotNetBar.ButtonItem
        Me.button_Print = New DevComponents.DotNetBar.ButtonItem
        Me.ebgButtonSaveChanges1 = New DevComponents.DotNetBar.ButtonItem
        Me.ebgButtonClose = New DevComponents.DotNetBar.ButtonItem
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'button_Cancel
        '
        Me.button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Cancel.Location = New System.Drawing.Point(429, 427)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 24
        Me.button_Cancel.Text = "&Cancel"
        Me.button_Cancel.Visible = False
        '
        'button_Ok
        '
        Me.button_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Ok.Location = New System.Drawing.Point(348, 427)
        Me.button_Ok.Name = "button_Ok"
        Me.button_Ok.Size = New System.Drawing.Size(75, 23)
        Me.button_Ok.TabIndex = 23
        Me.button_Ok.Text = "&OK"
        Me.button_Ok.Visible = False
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'label_BarcodeMatch
        '
        Me.label_BarcodeMatch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_BarcodeMatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_BarcodeMatch.Location = New System.Drawing.Point(337, 59)
        Me.label_BarcodeMatch.Name = "label_BarcodeMatch"
        Me.label_BarcodeMatch.Size = New System.Drawing.Size(531, 20)
        Me.label_BarcodeMatch.TabIndex = 5
        '
        'btnPrintSIFSOF
        '
        Me.btnPrintSIFSOF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintSIFSOF.Location = New System.Drawing.Point(510, 427)
        Me.btnPrintSIFSOF.Name = "btnPrintSIFSOF"
        Me.btnPrintSIFSOF.Size = New System.Drawing.Size(119, 23)
        Me.btnPrintSIFSOF.TabIndex = 25
        Me.btnPrintSIFSOF.Text = "Print SIF/SOF"
        Me.btnPrintSIFSOF.UseVisualStyleBackColor = True
        Me.btnPrintSIFSOF.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdSamples)
        Me.GroupBox4.Controls.Add(Me.gridSamples)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(11, 147)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(743, 274)
        Me.GroupBox4.TabIndex = 29
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Sample Details"
        '
        'grdSamples
        '
        Me.grdSamples.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdSamples.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdSamples.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSamples.ColumnInfo = resources.GetString("grdSamples.ColumnInfo")
        Me.grdSamples.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grdSamples.Location = New System.Drawing.Point(6, 19)
        Me.grdSamples.Name = "grdSamples"
        Me.grdSamples.Rows.Count = 1
        Me.grdSamples.Rows.DefaultSize = 17
        Me.grdSamples.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdSamples.ShowCursor = True
        Me.grdSamples.ShowSort = False
        Me.grdSamples.Size = New System.Drawing.Size(712, 240)
        Me.grdSamples.StyleInfo = resources.GetString("grdSamples.StyleInfo")
        Me.grdSamples.TabIndex = 38
        '
        'gridSamples
        '
        Me.gridSamples.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.gridSamples.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Columns
        Me.gridSamples.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridSamples.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridSamples.ColumnInfo = resources.GetString("gridSamples.ColumnInfo")
        Me.gridSamples.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridSamples.Location = New System.Drawing.Point(996, 40)
        Me.gridSamples.Name = "gridSamples"
        Me.gridSamples.Rows.Count = 2
        Me.gridSamples.Rows.DefaultSize = 17
        Me.gridSamples.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.gridSamples.ShowCursor = True
        Me.gridSamples.ShowSort = False
        Me.gridSamples.Size = New System.Drawing.Size(0, 226)
        Me.gridSamples.StyleInfo = resources.GetString("gridSamples.StyleInfo")
        Me.gridSamples.TabIndex = BARCODE_COL
        '
        'chkFavorites
        '
        Me.chkFavorites.AutoSize = True
        Me.chkFavorites.Location = New System.Drawing.Point(1018, 402)
        Me.chkFavorites.Name = "chkFavorites"
        Me.chkFavorites.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkFavorites.Size = New System.Drawing.Size(182, 17)
        Me.chkFavorites.TabIndex = 36
        Me.chkFavorites.Text = "Show Favourite Evaluations Only"
        Me.chkFavorites.UseVisualStyleBackColor = True
        Me.chkFavorites.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPurchaseOrderNo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblCropInfo)
        Me.GroupBox1.Controls.Add(Me.txtCropInfo)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboLaboratory)
        Me.GroupBox1.Controls.Add(Me.text_Description)
        Me.GroupBox1.Controls.Add(Me.label_Description)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(743, 103)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sample Information"
        '
        'txtPurchaseOrderNo
        '
        Me.txtPurchaseOrderNo.Location = New System.Drawing.Point(515, 29)
        Me.txtPurchaseOrderNo.Name = "txtPurchaseOrderNo"
        Me.txtPurchaseOrderNo.Size = New System.Drawing.Size(175, 20)
        Me.txtPurchaseOrderNo.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(403, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 20)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Purchase Order No."
        '
        'lblCropInfo
        '
        Me.lblCropInfo.AutoSize = True
        Me.lblCropInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCropInfo.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblCropInfo.Location = New System.Drawing.Point(697, 57)
        Me.lblCropInfo.Name = "lblCropInfo"
        Me.lblCropInfo.Size = New System.Drawing.Size(17, 17)
        Me.lblCropInfo.TabIndex = 35
        Me.lblCropInfo.Text = "?"
        '
        'txtCropInfo
        '
        Me.txtCropInfo.Location = New System.Drawing.Point(515, 55)
        Me.txtCropInfo.Name = "txtCropInfo"
        Me.txtCropInfo.Size = New System.Drawing.Size(177, 20)
        Me.txtCropInfo.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(402, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 24)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Crop Info."
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(16, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 20)
        Me.Label3.TabIndex = PRODUCT_COL
        Me.Label3.Text = "Laboratory"
        '
        'cboLaboratory
        '
        Me.cboLaboratory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLaboratory.ItemHeight = 13
        Me.cboLaboratory.Location = New System.Drawing.Point(126, 52)
        Me.cboLaboratory.Name = "cboLaboratory"
        Me.cboLaboratory.Size = New System.Drawing.Size(244, 21)
        Me.cboLaboratory.TabIndex = 7
        '
        'text_Description
        '
        Me.text_Description.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Description.Location = New System.Drawing.Point(126, 26)
        Me.text_Description.Name = "text_Description"
        Me.text_Description.Size = New System.Drawing.Size(244, 20)
        Me.text_Description.TabIndex = 3
        '
        'label_Description
        '
        Me.label_Description.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Description.Location = New System.Drawing.Point(16, 29)
        Me.label_Description.Name = "label_Description"
        Me.label_Description.Size = New System.Drawing.Size(88, 20)
        Me.label_Description.TabIndex = 2
        Me.label_Description.Text = "Description"
        '
        'btnAddMore
        '
        Me.btnAddMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddMore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddMore.Location = New System.Drawing.Point(780, 373)
        Me.btnAddMore.Name = "btnAddMore"
        Me.btnAddMore.Size = New System.Drawing.Size(119, 23)
        Me.btnAddMore.TabIndex = 26
        Me.btnAddMore.Text = "Add Sample"
        Me.btnAddMore.Visible = False
        '
        'btnDeleteSelected
        '
        Me.btnDeleteSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteSelected.Location = New System.Drawing.Point(635, 427)
        Me.btnDeleteSelected.Name = "btnDeleteSelected"
        Me.btnDeleteSelected.Size = New System.Drawing.Size(119, 23)
        Me.btnDeleteSelected.TabIndex = 36
        Me.btnDeleteSelected.Text = "Delete Selected"
        Me.btnDeleteSelected.UseVisualStyleBackColor = True
        Me.btnDeleteSelected.Visible = False
        '
        'ExplorerBar
        '
        Me.ExplorerBar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.ExplorerBar.BackColor = System.Drawing.SystemColors.Control
        '
        '
        '
        Me.ExplorerBar.BackStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.ExplorerBar.BackStyle.BackColorGradientAngle = 90
        Me.ExplorerBar.BackStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExplorerBar.BackStyle.Class = ""
        Me.ExplorerBar.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ExplorerBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar.GroupImages = Nothing
        Me.ExplorerBar.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebgActions, Me.ebgPrinting})
        Me.ExplorerBar.Images = Nothing
        Me.ExplorerBar.Location = New System.Drawing.Point(771, 0)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(144, 462)
        Me.ExplorerBar.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.Custom
        Me.ExplorerBar.TabIndex = 37
        Me.ExplorerBar.Text = "ExplorerBar1"
        Me.ExplorerBar.ThemeAware = True
        '
        'ebgActions
        '
        '
        '
        '
        Me.ebgActions.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgActions.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgActions.BackStyle.BorderBottomWidth = 1
        Me.ebgActions.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebgActions.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgActions.BackStyle.BorderLeftWidth = 1
        Me.ebgActions.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgActions.BackStyle.BorderRightWidth = 1
        Me.ebgActions.BackStyle.Class = ""
        Me.ebgActions.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgActions.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgActions.Expanded = True
        Me.ebgActions.Name = "ebgActions"
        Me.ebgActions.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.Custom
        Me.ebgActions.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem2, Me.ebgButtonSaveChanges, Me.ebgButtonDelete, Me.ButtonItem1})
        Me.ebgActions.Text = "Sample"
        '
        '
        '
        Me.ebgActions.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgActions.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgActions.TitleHotStyle.Class = ""
        Me.ebgActions.TitleHotStyle.CornerDiameter = 3
        Me.ebgActions.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgActions.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.ebgActions.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgActions.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgActions.TitleStyle.Class = ""
        Me.ebgActions.TitleStyle.CornerDiameter = 3
        Me.ebgActions.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgActions.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgActions.WordWrapSubItems = False
        '
        'ButtonItem2
        '
        Me.ButtonItem2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonItem2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ButtonItem2.HotFontUnderline = True
        Me.ButtonItem2.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButtonItem2.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Underline
        Me.ButtonItem2.Icon = CType(resources.GetObject("ButtonItem2.Icon"), System.Drawing.Icon)
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.ButtonItem2.Text = "Add Sample"
        '
        'ebgButtonSaveChanges
        '
        Me.ebgButtonSaveChanges.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ebgButtonSaveChanges.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ebgButtonSaveChanges.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgButtonSaveChanges.HotFontUnderline = True
        Me.ebgButtonSaveChanges.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgButtonSaveChanges.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Underline
        Me.ebgButtonSaveChanges.Icon = CType(resources.GetObject("ebgButtonSaveChanges.Icon"), System.Drawing.Icon)
        Me.ebgButtonSaveChanges.Name = "ebgButtonSaveChanges"
        Me.ebgButtonSaveChanges.Text = "Save Changes"
        Me.ebgButtonSaveChanges.Visible = False
        '
        'ebgButtonDelete
        '
        Me.ebgButtonDelete.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ebgButtonDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ebgButtonDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgButtonDelete.HotFontUnderline = True
        Me.ebgButtonDelete.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgButtonDelete.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Underline
        Me.ebgButtonDelete.Icon = CType(resources.GetObject("ebgButtonDelete.Icon"), System.Drawing.Icon)
        Me.ebgButtonDelete.Name = "ebgButtonDelete"
        Me.ebgButtonDelete.Text = "Delete Selected"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonItem1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ButtonItem1.HotFontUnderline = True
        Me.ButtonItem1.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButtonItem1.Icon = CType(resources.GetObject("ButtonItem1.Icon"), System.Drawing.Icon)
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.ButtonItem1.Text = "Close"
        Me.ButtonItem1.Visible = False
        '
        'ebgPrinting
        '
        '
        '
        '
        Me.ebgPrinting.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgPrinting.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgPrinting.BackStyle.BorderBottomWidth = 1
        Me.ebgPrinting.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebgPrinting.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgPrinting.BackStyle.BorderLeftWidth = 1
        Me.ebgPrinting.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgPrinting.BackStyle.BorderRightWidth = 1
        Me.ebgPrinting.BackStyle.Class = ""
        Me.ebgPrinting.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgPrinting.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgPrinting.Expanded = True
        Me.ebgPrinting.Name = "ebgPrinting"
        Me.ebgPrinting.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.Custom
        Me.ebgPrinting.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebgButtonSaveDraft, Me.button_Print, Me.ebgButtonSaveChanges1, Me.ebgButtonClose})
        Me.ebgPrinting.Text = "Order"
        '
        '
        '
        Me.ebgPrinting.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgPrinting.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgPrinting.TitleHotStyle.Class = ""
        Me.ebgPrinting.TitleHotStyle.CornerDiameter = 3
        Me.ebgPrinting.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgPrinting.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.ebgPrinting.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgPrinting.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgPrinting.TitleStyle.Class = ""
        Me.ebgPrinting.TitleStyle.CornerDiameter = 3
        Me.ebgPrinting.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgPrinting.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgPrinting.WordWrapSubItems = False
        '
        'ebgButtonSaveDraft
        '
        Me.ebgButtonSaveDraft.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ebgButtonSaveDraft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ebgButtonSaveDraft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgButtonSaveDraft.HotFontUnderline = True
        Me.ebgButtonSaveDraft.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgButtonSaveDraft.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Underline
        Me.ebgButtonSaveDraft.Icon = CType(resources.GetObject("ebgButtonSaveDraft.Icon"), System.Drawing.Icon)
        Me.ebgButtonSaveDraft.Name = "ebgButtonSaveDraft"
        Me.ebgButtonSaveDraft.Text = "Save As Draft"
        '
        'button_Print
        '
        Me.button_Print.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Print.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Print.HotFontUnderline = True
        Me.button_Print.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Print.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Underline
        Me.button_Print.Icon = CType(resources.GetObject("button_Print.Icon"), System.Drawing.Icon)
        Me.button_Print.Name = "button_Print"
        Me.button_Print.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Print.Text = "Save and Print SOF"
        '
        'ebgButtonSaveChanges1
        '
        Me.ebgButtonSaveChanges1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ebgButtonSaveChanges1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ebgButtonSaveChanges1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgButtonSaveChanges1.HotFontUnderline = True
        Me.ebgButtonSaveChanges1.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgButtonSaveChanges1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Underline
        Me.ebgButtonSaveChanges1.Icon = CType(resources.GetObject("ebgButtonSaveChanges1.Icon"), System.Drawing.Icon)
        Me.ebgButtonSaveChanges1.Name = "ebgButtonSaveChanges1"
        Me.ebgButtonSaveChanges1.Text = "Save and Upload"
        '
        'ebgButtonClose
        '
        Me.ebgButtonClose.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ebgButtonClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ebgButtonClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgButtonClose.HotFontUnderline = True
        Me.ebgButtonClose.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgButtonClose.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Underline
        Me.ebgButtonClose.Icon = CType(resources.GetObject("ebgButtonClose.Icon"), System.Drawing.Icon)
        Me.ebgButtonClose.Name = "ebgButtonClose"
        Me.ebgButtonClose.Text = "Close"
        '
        'frmDetailLabTestPrelogged3
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(915, 462)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Controls.Add(Me.chkFavorites)
        Me.Controls.Add(Me.btnDeleteSelected)
        Me.Controls.Add(Me.btnAddMore)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnPrintSIFSOF)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_Ok)
        Me.Controls.Add(Me.label_BarcodeMatch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmDetailLabTestPrelogged3"
        Me.Text = "Lab Test Prelogged"
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdSamples, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridSamples, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
