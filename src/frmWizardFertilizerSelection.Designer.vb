<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardFertilizerSelection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardFertilizerSelection))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard
        Me.wpgParameters = New DevComponents.DotNetBar.WizardPage
        Me.lblBlendPaddockSection = New System.Windows.Forms.Label
        Me.grdBlendPaddockSection = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cboBlendSelectionMode = New System.Windows.Forms.ComboBox
        Me.lblBlendSelection = New System.Windows.Forms.Label
        Me.cboApplicationType = New System.Windows.Forms.ComboBox
        Me.lblApplicationType = New System.Windows.Forms.Label
        Me.ContextMenuBar1 = New DevComponents.DotNetBar.ContextMenuBar
        Me.contextMenu_Action = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Details = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Add = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Edit = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Delete = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Favourites = New DevComponents.DotNetBar.ButtonItem
        Me.lvwExplorer = New System.Windows.Forms.ListView
        Me.wpgFertilizerRate = New DevComponents.DotNetBar.WizardPage
        Me.grdRequiredRate = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblRatedPaddockSection = New System.Windows.Forms.Label
        Me.cboRatedPaddockSection = New System.Windows.Forms.ComboBox
        Me.wpgFertilizerSelection = New DevComponents.DotNetBar.WizardPage
        Me.cmdFavourites = New System.Windows.Forms.Button
        Me.chkFavourites = New System.Windows.Forms.CheckBox
        Me.cmdDetails = New System.Windows.Forms.Button
        Me.wpgTimingApplication = New DevComponents.DotNetBar.WizardPage
        Me.txtBlendName = New System.Windows.Forms.TextBox
        Me.lblBlendName = New System.Windows.Forms.Label
        Me.cmdTimingComment = New System.Windows.Forms.Button
        Me.txtTimingComment = New System.Windows.Forms.TextBox
        Me.cboTimingComment = New System.Windows.Forms.ComboBox
        Me.lblTimingComment = New System.Windows.Forms.Label
        Me.cmdApplicationComment = New System.Windows.Forms.Button
        Me.txtApplicationComment = New System.Windows.Forms.TextBox
        Me.cboApplicationComment = New System.Windows.Forms.ComboBox
        Me.lblApplicationComment = New System.Windows.Forms.Label
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.BalloonTip1 = New DevComponents.DotNetBar.BalloonTip
        Me.fltExplorer = New SoilMate.ctlListFilter
        Me.wizard_Main.SuspendLayout()
        Me.wpgParameters.SuspendLayout()
        CType(Me.grdBlendPaddockSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpgFertilizerRate.SuspendLayout()
        CType(Me.grdRequiredRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpgFertilizerSelection.SuspendLayout()
        Me.wpgTimingApplication.SuspendLayout()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'wizard_Main
        '
        Me.wizard_Main.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.Cursor = System.Windows.Forms.Cursors.Default
        Me.wizard_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wizard_Main.FinishButtonTabIndex = 3
        Me.wizard_Main.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BackColorGradientAngle = 90
        Me.wizard_Main.FooterStyle.BorderBottomWidth = 1
        Me.wizard_Main.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderLeftWidth = 1
        Me.wizard_Main.FooterStyle.BorderRightWidth = 1
        Me.wizard_Main.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.wizard_Main.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderTopWidth = 1
        Me.wizard_Main.FooterStyle.Class = ""
        Me.wizard_Main.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wizard_Main.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedText
        Me.wizard_Main.ForeColor = System.Drawing.SystemColors.ControlText
        Me.wizard_Main.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.wizard_Main.HeaderImage = CType(resources.GetObject("wizard_Main.HeaderImage"), System.Drawing.Image)
        Me.wizard_Main.HeaderImageSize = New System.Drawing.Size(32, 32)
        Me.wizard_Main.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.wizard_Main.HeaderStyle.BackColorGradientAngle = 90
        Me.wizard_Main.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.wizard_Main.HeaderStyle.BorderBottomWidth = 1
        Me.wizard_Main.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.HeaderStyle.BorderLeftWidth = 1
        Me.wizard_Main.HeaderStyle.BorderRightWidth = 1
        Me.wizard_Main.HeaderStyle.BorderTopWidth = 1
        Me.wizard_Main.HeaderStyle.Class = ""
        Me.wizard_Main.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wizard_Main.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedText
        Me.wizard_Main.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.wizard_Main.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Main.Name = "wizard_Main"
        Me.wizard_Main.Size = New System.Drawing.Size(884, 519)
        Me.wizard_Main.TabIndex = 1
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.wpgParameters, Me.wpgFertilizerRate, Me.wpgFertilizerSelection, Me.wpgTimingApplication})
        '
        'wpgParameters
        '
        Me.wpgParameters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpgParameters.AntiAlias = False
        Me.wpgParameters.Controls.Add(Me.lblBlendPaddockSection)
        Me.wpgParameters.Controls.Add(Me.grdBlendPaddockSection)
        Me.wpgParameters.Controls.Add(Me.cboBlendSelectionMode)
        Me.wpgParameters.Controls.Add(Me.lblBlendSelection)
        Me.wpgParameters.Controls.Add(Me.cboApplicationType)
        Me.wpgParameters.Controls.Add(Me.lblApplicationType)
        Me.wpgParameters.Controls.Add(Me.ContextMenuBar1)
        Me.wpgParameters.Location = New System.Drawing.Point(7, 72)
        Me.wpgParameters.Name = "wpgParameters"
        Me.wpgParameters.PageDescription = "Enter criteria to enable a fertilizer to be added to the recommendation"
        Me.wpgParameters.PageTitle = "Fertilizer Selection Wizard"
        Me.wpgParameters.Size = New System.Drawing.Size(870, 389)
        Me.wpgParameters.Style.Class = ""
        Me.wpgParameters.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgParameters.StyleMouseDown.Class = ""
        Me.wpgParameters.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgParameters.StyleMouseOver.Class = ""
        Me.wpgParameters.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgParameters.TabIndex = 7
        '
        'lblBlendPaddockSection
        '
        Me.lblBlendPaddockSection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBlendPaddockSection.Location = New System.Drawing.Point(14, 56)
        Me.lblBlendPaddockSection.Name = "lblBlendPaddockSection"
        Me.lblBlendPaddockSection.Size = New System.Drawing.Size(392, 20)
        Me.lblBlendPaddockSection.TabIndex = 34
        Me.lblBlendPaddockSection.Text = "Select which paddock sections the selected fertilizer is to be applied "
        '
        'grdBlendPaddockSection
        '
        Me.grdBlendPaddockSection.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdBlendPaddockSection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdBlendPaddockSection.ColumnInfo = resources.GetString("grdBlendPaddockSection.ColumnInfo")
        Me.grdBlendPaddockSection.Location = New System.Drawing.Point(14, 80)
        Me.grdBlendPaddockSection.Name = "grdBlendPaddockSection"
        Me.grdBlendPaddockSection.Rows.Count = 2
        Me.grdBlendPaddockSection.Rows.DefaultSize = 20
        Me.grdBlendPaddockSection.Size = New System.Drawing.Size(392, 309)
        Me.grdBlendPaddockSection.StyleInfo = resources.GetString("grdBlendPaddockSection.StyleInfo")
        Me.grdBlendPaddockSection.TabIndex = 33
        '
        'cboBlendSelectionMode
        '
        Me.cboBlendSelectionMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBlendSelectionMode.Location = New System.Drawing.Point(126, 28)
        Me.cboBlendSelectionMode.Name = "cboBlendSelectionMode"
        Me.cboBlendSelectionMode.Size = New System.Drawing.Size(280, 21)
        Me.cboBlendSelectionMode.TabIndex = 32
        '
        'lblBlendSelection
        '
        Me.lblBlendSelection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBlendSelection.Location = New System.Drawing.Point(14, 28)
        Me.lblBlendSelection.Name = "lblBlendSelection"
        Me.lblBlendSelection.Size = New System.Drawing.Size(116, 21)
        Me.lblBlendSelection.TabIndex = 31
        Me.lblBlendSelection.Text = "Product Options"
        '
        'cboApplicationType
        '
        Me.cboApplicationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApplicationType.Location = New System.Drawing.Point(126, 0)
        Me.cboApplicationType.Name = "cboApplicationType"
        Me.cboApplicationType.Size = New System.Drawing.Size(280, 21)
        Me.cboApplicationType.TabIndex = 30
        '
        'lblApplicationType
        '
        Me.lblApplicationType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblApplicationType.Location = New System.Drawing.Point(14, 0)
        Me.lblApplicationType.Name = "lblApplicationType"
        Me.lblApplicationType.Size = New System.Drawing.Size(116, 21)
        Me.lblApplicationType.TabIndex = 29
        Me.lblApplicationType.Text = "Application Type"
        '
        'ContextMenuBar1
        '
        Me.ContextMenuBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.contextMenu_Action})
        Me.ContextMenuBar1.Location = New System.Drawing.Point(488, 181)
        Me.ContextMenuBar1.Name = "ContextMenuBar1"
        Me.ContextMenuBar1.Size = New System.Drawing.Size(150, 25)
        Me.ContextMenuBar1.Stretch = True
        Me.ContextMenuBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ContextMenuBar1.TabIndex = 35
        Me.ContextMenuBar1.TabStop = False
        '
        'contextMenu_Action
        '
        Me.contextMenu_Action.AutoExpandOnClick = True
        Me.contextMenu_Action.GlobalName = "contextMenu_Action"
        Me.contextMenu_Action.Name = "contextMenu_Action"
        Me.contextMenu_Action.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menu_Details, Me.menu_Add, Me.menu_Edit, Me.menu_Delete, Me.menu_Favourites})
        Me.contextMenu_Action.Text = "Action"
        Me.contextMenu_Action.Visible = False
        '
        'menu_Details
        '
        Me.menu_Details.Icon = CType(resources.GetObject("menu_Details.Icon"), System.Drawing.Icon)
        Me.menu_Details.Name = "menu_Details"
        Me.menu_Details.Text = "Details"
        '
        'menu_Add
        '
        Me.menu_Add.BeginGroup = True
        Me.menu_Add.Icon = CType(resources.GetObject("menu_Add.Icon"), System.Drawing.Icon)
        Me.menu_Add.Name = "menu_Add"
        Me.menu_Add.Text = "Add"
        '
        'menu_Edit
        '
        Me.menu_Edit.Icon = CType(resources.GetObject("menu_Edit.Icon"), System.Drawing.Icon)
        Me.menu_Edit.Name = "menu_Edit"
        Me.menu_Edit.Text = "Edit"
        '
        'menu_Delete
        '
        Me.menu_Delete.Icon = CType(resources.GetObject("menu_Delete.Icon"), System.Drawing.Icon)
        Me.menu_Delete.Name = "menu_Delete"
        Me.menu_Delete.Text = "Delete"
        '
        'menu_Favourites
        '
        Me.menu_Favourites.BeginGroup = True
        Me.menu_Favourites.Icon = CType(resources.GetObject("menu_Favourites.Icon"), System.Drawing.Icon)
        Me.menu_Favourites.Name = "menu_Favourites"
        Me.menu_Favourites.Text = "Favourites"
        '
        'lvwExplorer
        '
        Me.lvwExplorer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContextMenuBar1.SetContextMenuEx(Me.lvwExplorer, Me.contextMenu_Action)
        Me.lvwExplorer.FullRowSelect = True
        Me.lvwExplorer.Location = New System.Drawing.Point(5, 26)
        Me.lvwExplorer.MultiSelect = False
        Me.lvwExplorer.Name = "lvwExplorer"
        Me.lvwExplorer.Size = New System.Drawing.Size(775, 363)
        Me.lvwExplorer.TabIndex = 19
        Me.lvwExplorer.UseCompatibleStateImageBehavior = False
        '
        'wpgFertilizerRate
        '
        Me.wpgFertilizerRate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpgFertilizerRate.AntiAlias = False
        Me.wpgFertilizerRate.Controls.Add(Me.grdRequiredRate)
        Me.wpgFertilizerRate.Controls.Add(Me.lblRatedPaddockSection)
        Me.wpgFertilizerRate.Controls.Add(Me.cboRatedPaddockSection)
        Me.wpgFertilizerRate.Location = New System.Drawing.Point(7, 72)
        Me.wpgFertilizerRate.Name = "wpgFertilizerRate"
        Me.wpgFertilizerRate.PageDescription = "Select an appropriate nutrient or fertilizer"
        Me.wpgFertilizerRate.PageTitle = "Fertilizer Selection Wizard"
        Me.wpgFertilizerRate.Size = New System.Drawing.Size(870, 389)
        Me.wpgFertilizerRate.Style.Class = ""
        Me.wpgFertilizerRate.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgFertilizerRate.StyleMouseDown.Class = ""
        Me.wpgFertilizerRate.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgFertilizerRate.StyleMouseOver.Class = ""
        Me.wpgFertilizerRate.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgFertilizerRate.TabIndex = 8
        '
        'grdRequiredRate
        '
        Me.grdRequiredRate.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRequiredRate.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRequiredRate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRequiredRate.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.grdRequiredRate.Location = New System.Drawing.Point(14, 28)
        Me.grdRequiredRate.Name = "grdRequiredRate"
        Me.grdRequiredRate.Rows.DefaultSize = 20
        Me.grdRequiredRate.Size = New System.Drawing.Size(841, 358)
        Me.grdRequiredRate.StyleInfo = resources.GetString("grdRequiredRate.StyleInfo")
        Me.grdRequiredRate.TabIndex = 20
        '
        'lblRatedPaddockSection
        '
        Me.lblRatedPaddockSection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRatedPaddockSection.Location = New System.Drawing.Point(12, 4)
        Me.lblRatedPaddockSection.Name = "lblRatedPaddockSection"
        Me.lblRatedPaddockSection.Size = New System.Drawing.Size(128, 23)
        Me.lblRatedPaddockSection.TabIndex = 19
        Me.lblRatedPaddockSection.Text = "Paddock Section to Rate"
        '
        'cboRatedPaddockSection
        '
        Me.cboRatedPaddockSection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRatedPaddockSection.Location = New System.Drawing.Point(146, 1)
        Me.cboRatedPaddockSection.Name = "cboRatedPaddockSection"
        Me.cboRatedPaddockSection.Size = New System.Drawing.Size(136, 21)
        Me.cboRatedPaddockSection.TabIndex = 18
        '
        'wpgFertilizerSelection
        '
        Me.wpgFertilizerSelection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpgFertilizerSelection.AntiAlias = False
        Me.wpgFertilizerSelection.Controls.Add(Me.cmdFavourites)
        Me.wpgFertilizerSelection.Controls.Add(Me.chkFavourites)
        Me.wpgFertilizerSelection.Controls.Add(Me.cmdDetails)
        Me.wpgFertilizerSelection.Controls.Add(Me.lvwExplorer)
        Me.wpgFertilizerSelection.Controls.Add(Me.fltExplorer)
        Me.wpgFertilizerSelection.Location = New System.Drawing.Point(7, 72)
        Me.wpgFertilizerSelection.Name = "wpgFertilizerSelection"
        Me.wpgFertilizerSelection.PageDescription = "Select the Fertlizer you wish to use in the recommendation"
        Me.wpgFertilizerSelection.PageTitle = "Fertilizer Selection Wizard"
        Me.wpgFertilizerSelection.Size = New System.Drawing.Size(870, 389)
        Me.wpgFertilizerSelection.Style.Class = ""
        Me.wpgFertilizerSelection.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgFertilizerSelection.StyleMouseDown.Class = ""
        Me.wpgFertilizerSelection.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgFertilizerSelection.StyleMouseOver.Class = ""
        Me.wpgFertilizerSelection.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgFertilizerSelection.TabIndex = 9
        '
        'cmdFavourites
        '
        Me.cmdFavourites.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFavourites.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFavourites.Location = New System.Drawing.Point(790, 95)
        Me.cmdFavourites.Name = "cmdFavourites"
        Me.cmdFavourites.Size = New System.Drawing.Size(75, 23)
        Me.cmdFavourites.TabIndex = 23
        Me.cmdFavourites.Text = "Favourites"
        '
        'chkFavourites
        '
        Me.chkFavourites.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFavourites.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFavourites.Location = New System.Drawing.Point(786, 55)
        Me.chkFavourites.Name = "chkFavourites"
        Me.chkFavourites.Size = New System.Drawing.Size(80, 32)
        Me.chkFavourites.TabIndex = 22
        Me.chkFavourites.Text = "Favourites Only"
        '
        'cmdDetails
        '
        Me.cmdDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDetails.Location = New System.Drawing.Point(790, 151)
        Me.cmdDetails.Name = "cmdDetails"
        Me.cmdDetails.Size = New System.Drawing.Size(75, 23)
        Me.cmdDetails.TabIndex = 21
        Me.cmdDetails.Text = "Details"
        '
        'wpgTimingApplication
        '
        Me.wpgTimingApplication.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpgTimingApplication.AntiAlias = False
        Me.wpgTimingApplication.Controls.Add(Me.txtBlendName)
        Me.wpgTimingApplication.Controls.Add(Me.lblBlendName)
        Me.wpgTimingApplication.Controls.Add(Me.cmdTimingComment)
        Me.wpgTimingApplication.Controls.Add(Me.txtTimingComment)
        Me.wpgTimingApplication.Controls.Add(Me.cboTimingComment)
        Me.wpgTimingApplication.Controls.Add(Me.lblTimingComment)
        Me.wpgTimingApplication.Controls.Add(Me.cmdApplicationComment)
        Me.wpgTimingApplication.Controls.Add(Me.txtApplicationComment)
        Me.wpgTimingApplication.Controls.Add(Me.cboApplicationComment)
        Me.wpgTimingApplication.Controls.Add(Me.lblApplicationComment)
        Me.wpgTimingApplication.Location = New System.Drawing.Point(7, 72)
        Me.wpgTimingApplication.Name = "wpgTimingApplication"
        Me.wpgTimingApplication.PageDescription = "Select application and timing comments"
        Me.wpgTimingApplication.PageTitle = "Fertilizer Selection Wizard"
        Me.wpgTimingApplication.Size = New System.Drawing.Size(870, 389)
        Me.wpgTimingApplication.Style.Class = ""
        Me.wpgTimingApplication.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgTimingApplication.StyleMouseDown.Class = ""
        Me.wpgTimingApplication.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgTimingApplication.StyleMouseOver.Class = ""
        Me.wpgTimingApplication.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpgTimingApplication.TabIndex = 10
        '
        'txtBlendName
        '
        Me.txtBlendName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBlendName.Location = New System.Drawing.Point(99, 3)
        Me.txtBlendName.Name = "txtBlendName"
        Me.txtBlendName.ReadOnly = True
        Me.txtBlendName.Size = New System.Drawing.Size(700, 20)
        Me.txtBlendName.TabIndex = 27
        '
        'lblBlendName
        '
        Me.lblBlendName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBlendName.Location = New System.Drawing.Point(5, 2)
        Me.lblBlendName.Name = "lblBlendName"
        Me.lblBlendName.Size = New System.Drawing.Size(84, 21)
        Me.lblBlendName.TabIndex = 26
        Me.lblBlendName.Text = "Product Name"
        '
        'cmdTimingComment
        '
        Me.cmdTimingComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTimingComment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdTimingComment.Location = New System.Drawing.Point(805, 51)
        Me.cmdTimingComment.Name = "cmdTimingComment"
        Me.cmdTimingComment.Size = New System.Drawing.Size(60, 21)
        Me.cmdTimingComment.TabIndex = 25
        Me.cmdTimingComment.Text = "Select"
        '
        'txtTimingComment
        '
        Me.txtTimingComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTimingComment.Location = New System.Drawing.Point(227, 51)
        Me.txtTimingComment.Name = "txtTimingComment"
        Me.txtTimingComment.ReadOnly = True
        Me.txtTimingComment.Size = New System.Drawing.Size(572, 20)
        Me.txtTimingComment.TabIndex = 24
        Me.txtTimingComment.TabStop = False
        '
        'cboTimingComment
        '
        Me.cboTimingComment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimingComment.Location = New System.Drawing.Point(123, 51)
        Me.cboTimingComment.Name = "cboTimingComment"
        Me.cboTimingComment.Size = New System.Drawing.Size(100, 21)
        Me.cboTimingComment.TabIndex = 23
        '
        'lblTimingComment
        '
        Me.lblTimingComment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTimingComment.Location = New System.Drawing.Point(5, 50)
        Me.lblTimingComment.Name = "lblTimingComment"
        Me.lblTimingComment.Size = New System.Drawing.Size(116, 21)
        Me.lblTimingComment.TabIndex = 22
        Me.lblTimingComment.Text = "Timing Comment"
        '
        'cmdApplicationComment
        '
        Me.cmdApplicationComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdApplicationComment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdApplicationComment.Location = New System.Drawing.Point(805, 27)
        Me.cmdApplicationComment.Name = "cmdApplicationComment"
        Me.cmdApplicationComment.Size = New System.Drawing.Size(60, 21)
        Me.cmdApplicationComment.TabIndex = 21
        Me.cmdApplicationComment.Text = "Select"
        '
        'txtApplicationComment
        '
        Me.txtApplicationComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtApplicationComment.Location = New System.Drawing.Point(227, 27)
        Me.txtApplicationComment.Name = "txtApplicationComment"
        Me.txtApplicationComment.ReadOnly = True
        Me.txtApplicationComment.Size = New System.Drawing.Size(572, 20)
        Me.txtApplicationComment.TabIndex = 20
        Me.txtApplicationComment.TabStop = False
        '
        'cboApplicationComment
        '
        Me.cboApplicationComment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApplicationComment.Location = New System.Drawing.Point(123, 27)
        Me.cboApplicationComment.Name = "cboApplicationComment"
        Me.cboApplicationComment.Size = New System.Drawing.Size(100, 21)
        Me.cboApplicationComment.TabIndex = 19
        '
        'lblApplicationComment
        '
        Me.lblApplicationComment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblApplicationComment.Location = New System.Drawing.Point(5, 26)
        Me.lblApplicationComment.Name = "lblApplicationComment"
        Me.lblApplicationComment.Size = New System.Drawing.Size(116, 21)
        Me.lblApplicationComment.TabIndex = 18
        Me.lblApplicationComment.Text = "Application Comment"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        Me.erpDetail.DataMember = ""
        '
        'fltExplorer
        '
        Me.fltExplorer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fltExplorer.ExplorerListColumnCollection = Nothing
        Me.fltExplorer.Location = New System.Drawing.Point(5, -2)
        Me.fltExplorer.Name = "fltExplorer"
        Me.fltExplorer.ShowText = True
        Me.fltExplorer.Size = New System.Drawing.Size(775, 28)
        Me.fltExplorer.TabIndex = 20
        '
        'frmWizardFertilizerSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 519)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "frmWizardFertilizerSelection"
        Me.ShowInTaskbar = False
        Me.Text = "Wizard Fertilizer Selection"
        Me.wizard_Main.ResumeLayout(False)
        Me.wpgParameters.ResumeLayout(False)
        CType(Me.grdBlendPaddockSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpgFertilizerRate.ResumeLayout(False)
        CType(Me.grdRequiredRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpgFertilizerSelection.ResumeLayout(False)
        Me.wpgTimingApplication.ResumeLayout(False)
        Me.wpgTimingApplication.PerformLayout()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wizard_Main As DevComponents.DotNetBar.Wizard
    Friend WithEvents wpgParameters As DevComponents.DotNetBar.WizardPage
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblBlendPaddockSection As System.Windows.Forms.Label
    Friend WithEvents grdBlendPaddockSection As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboBlendSelectionMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblBlendSelection As System.Windows.Forms.Label
    Friend WithEvents cboApplicationType As System.Windows.Forms.ComboBox
    Friend WithEvents lblApplicationType As System.Windows.Forms.Label
    Friend WithEvents ContextMenuBar1 As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents contextMenu_Action As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Details As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Add As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Edit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Delete As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Favourites As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents wpgFertilizerRate As DevComponents.DotNetBar.WizardPage
    Friend WithEvents wpgFertilizerSelection As DevComponents.DotNetBar.WizardPage
    Friend WithEvents wpgTimingApplication As DevComponents.DotNetBar.WizardPage
    Friend WithEvents grdRequiredRate As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblRatedPaddockSection As System.Windows.Forms.Label
    Friend WithEvents cboRatedPaddockSection As System.Windows.Forms.ComboBox
    Friend WithEvents cmdFavourites As System.Windows.Forms.Button
    Friend WithEvents chkFavourites As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDetails As System.Windows.Forms.Button
    Friend WithEvents lvwExplorer As System.Windows.Forms.ListView
    Friend WithEvents fltExplorer As SoilMate.ctlListFilter
    Friend WithEvents txtBlendName As System.Windows.Forms.TextBox
    Friend WithEvents lblBlendName As System.Windows.Forms.Label
    Friend WithEvents cmdTimingComment As System.Windows.Forms.Button
    Friend WithEvents txtTimingComment As System.Windows.Forms.TextBox
    Friend WithEvents cboTimingComment As System.Windows.Forms.ComboBox
    Friend WithEvents lblTimingComment As System.Windows.Forms.Label
    Friend WithEvents cmdApplicationComment As System.Windows.Forms.Button
    Friend WithEvents txtApplicationComment As System.Windows.Forms.TextBox
    Friend WithEvents cboApplicationComment As System.Windows.Forms.ComboBox
    Friend WithEvents lblApplicationComment As System.Windows.Forms.Label
    Friend WithEvents BalloonTip1 As DevComponents.DotNetBar.BalloonTip

End Class
