<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportLabTestManual
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportLabTestManual))
        Me.txtFarm = New System.Windows.Forms.TextBox()
        Me.lblFarm = New System.Windows.Forms.Label()
        Me.txtOrganisationLDF = New System.Windows.Forms.TextBox()
        Me.lblOrganisationLDF = New System.Windows.Forms.Label()
        Me.button_Back = New System.Windows.Forms.Button()
        Me.button_Next = New System.Windows.Forms.Button()
        Me.button_Import = New System.Windows.Forms.Button()
        Me.button_Close = New System.Windows.Forms.Button()
        Me.grid_LabTests = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtAccountNumber = New System.Windows.Forms.TextBox()
        Me.lblAccountNumber = New System.Windows.Forms.Label()
        Me.chkAccountExists = New System.Windows.Forms.CheckBox()
        Me.txtOrganisation = New System.Windows.Forms.TextBox()
        Me.lblOrganisation = New System.Windows.Forms.Label()
        Me.txtFarmContactFirstName = New System.Windows.Forms.TextBox()
        Me.lblFarmContactFirstName = New System.Windows.Forms.Label()
        Me.cboGrowingSeasonSeason = New System.Windows.Forms.ComboBox()
        Me.txtGrowingSeasonYear = New System.Windows.Forms.TextBox()
        Me.lblGrowingSeason = New System.Windows.Forms.Label()
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtFarmContactSurname = New System.Windows.Forms.TextBox()
        Me.lblFarmContactSurname = New System.Windows.Forms.Label()
        Me.txtPaddock = New System.Windows.Forms.TextBox()
        Me.lblPaddock = New System.Windows.Forms.Label()
        Me.cmdPaddock = New System.Windows.Forms.Button()
        Me.gbxOrganisation = New System.Windows.Forms.GroupBox()
        Me.txtZone = New System.Windows.Forms.TextBox()
        Me.btnSetDefaultZone = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbxFarm = New System.Windows.Forms.GroupBox()
        Me.barFarm = New DevComponents.DotNetBar.Bar()
        Me.btnFarmSelect = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFarmNew = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFarmEdit = New DevComponents.DotNetBar.ButtonItem()
        Me.BalloonTip = New DevComponents.DotNetBar.BalloonTip()
        Me.rtbSummary = New System.Windows.Forms.RichTextBox()
        Me.check_EnableBalloons = New System.Windows.Forms.CheckBox()
        Me.TabControl_Main = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabItem_Import = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.groupbox_GPS = New System.Windows.Forms.GroupBox()
        Me.button_GPSDefaults = New System.Windows.Forms.Button()
        Me.combo_GPSFormat = New System.Windows.Forms.ComboBox()
        Me.label_GPSFormat = New System.Windows.Forms.Label()
        Me.combo_GPSGrid = New System.Windows.Forms.ComboBox()
        Me.label_GPSGrid = New System.Windows.Forms.Label()
        Me.combo_GPSDatum = New System.Windows.Forms.ComboBox()
        Me.label_GPSDatum = New System.Windows.Forms.Label()
        Me.TabItem_GPS = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.text_EastingNorthingZone = New System.Windows.Forms.TextBox()
        Me.label_EastingNorthingZone = New System.Windows.Forms.Label()
        CType(Me.grid_LabTests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxOrganisation.SuspendLayout()
        Me.gbxFarm.SuspendLayout()
        CType(Me.barFarm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Main.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.groupbox_GPS.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFarm
        '
        Me.txtFarm.Location = New System.Drawing.Point(132, 20)
        Me.txtFarm.Name = "txtFarm"
        Me.txtFarm.Size = New System.Drawing.Size(204, 20)
        Me.txtFarm.TabIndex = 1
        '
        'lblFarm
        '
        Me.lblFarm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFarm.Location = New System.Drawing.Point(8, 20)
        Me.lblFarm.Name = "lblFarm"
        Me.lblFarm.Size = New System.Drawing.Size(124, 23)
        Me.lblFarm.TabIndex = 0
        Me.lblFarm.Text = "Farm Name"
        '
        'txtOrganisationLDF
        '
        Me.txtOrganisationLDF.Location = New System.Drawing.Point(132, 44)
        Me.txtOrganisationLDF.Name = "txtOrganisationLDF"
        Me.txtOrganisationLDF.Size = New System.Drawing.Size(292, 20)
        Me.txtOrganisationLDF.TabIndex = 4
        '
        'lblOrganisationLDF
        '
        Me.lblOrganisationLDF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOrganisationLDF.Location = New System.Drawing.Point(8, 40)
        Me.lblOrganisationLDF.Name = "lblOrganisationLDF"
        Me.lblOrganisationLDF.Size = New System.Drawing.Size(124, 23)
        Me.lblOrganisationLDF.TabIndex = 3
        Me.lblOrganisationLDF.Text = "Trading Name in LDF"
        '
        'button_Back
        '
        Me.button_Back.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Back.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Back.Location = New System.Drawing.Point(376, 434)
        Me.button_Back.Name = "button_Back"
        Me.button_Back.Size = New System.Drawing.Size(75, 23)
        Me.button_Back.TabIndex = 10
        Me.button_Back.Text = "< Back"
        '
        'button_Next
        '
        Me.button_Next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Next.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Next.Location = New System.Drawing.Point(460, 434)
        Me.button_Next.Name = "button_Next"
        Me.button_Next.Size = New System.Drawing.Size(75, 23)
        Me.button_Next.TabIndex = 11
        Me.button_Next.Text = "Next >"
        '
        'button_Import
        '
        Me.button_Import.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Import.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Import.Location = New System.Drawing.Point(588, 434)
        Me.button_Import.Name = "button_Import"
        Me.button_Import.Size = New System.Drawing.Size(75, 23)
        Me.button_Import.TabIndex = 12
        Me.button_Import.Text = "Import"
        '
        'button_Close
        '
        Me.button_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Close.Location = New System.Drawing.Point(708, 434)
        Me.button_Close.Name = "button_Close"
        Me.button_Close.Size = New System.Drawing.Size(75, 23)
        Me.button_Close.TabIndex = 13
        Me.button_Close.Text = "Close"
        '
        'grid_LabTests
        '
        Me.grid_LabTests.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_LabTests.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_LabTests.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_LabTests.ColumnInfo = resources.GetString("grid_LabTests.ColumnInfo")
        Me.grid_LabTests.Location = New System.Drawing.Point(7, 280)
        Me.grid_LabTests.Name = "grid_LabTests"
        Me.grid_LabTests.Rows.Count = 7
        Me.grid_LabTests.Rows.DefaultSize = 17
        Me.grid_LabTests.Size = New System.Drawing.Size(776, 148)
        Me.grid_LabTests.StyleInfo = resources.GetString("grid_LabTests.StyleInfo")
        Me.grid_LabTests.TabIndex = 8
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.Location = New System.Drawing.Point(132, 20)
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.ReadOnly = True
        Me.txtAccountNumber.Size = New System.Drawing.Size(80, 20)
        Me.txtAccountNumber.TabIndex = 1
        Me.txtAccountNumber.TabStop = False
        '
        'lblAccountNumber
        '
        Me.lblAccountNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccountNumber.Location = New System.Drawing.Point(8, 16)
        Me.lblAccountNumber.Name = "lblAccountNumber"
        Me.lblAccountNumber.Size = New System.Drawing.Size(124, 23)
        Me.lblAccountNumber.TabIndex = 0
        Me.lblAccountNumber.Text = "Account Number"
        '
        'chkAccountExists
        '
        Me.chkAccountExists.AutoCheck = False
        Me.chkAccountExists.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAccountExists.Location = New System.Drawing.Point(216, 20)
        Me.chkAccountExists.Name = "chkAccountExists"
        Me.chkAccountExists.Size = New System.Drawing.Size(188, 20)
        Me.chkAccountExists.TabIndex = 2
        Me.chkAccountExists.TabStop = False
        Me.chkAccountExists.Text = "Account already exists in SoilMate"
        '
        'txtOrganisation
        '
        Me.txtOrganisation.Location = New System.Drawing.Point(132, 68)
        Me.txtOrganisation.Name = "txtOrganisation"
        Me.txtOrganisation.Size = New System.Drawing.Size(202, 20)
        Me.txtOrganisation.TabIndex = 6
        '
        'lblOrganisation
        '
        Me.lblOrganisation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOrganisation.Location = New System.Drawing.Point(8, 64)
        Me.lblOrganisation.Name = "lblOrganisation"
        Me.lblOrganisation.Size = New System.Drawing.Size(124, 23)
        Me.lblOrganisation.TabIndex = 5
        Me.lblOrganisation.Text = "Trading Name"
        '
        'txtFarmContactFirstName
        '
        Me.txtFarmContactFirstName.Location = New System.Drawing.Point(132, 44)
        Me.txtFarmContactFirstName.Name = "txtFarmContactFirstName"
        Me.txtFarmContactFirstName.Size = New System.Drawing.Size(120, 20)
        Me.txtFarmContactFirstName.TabIndex = 3
        '
        'lblFarmContactFirstName
        '
        Me.lblFarmContactFirstName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFarmContactFirstName.Location = New System.Drawing.Point(8, 44)
        Me.lblFarmContactFirstName.Name = "lblFarmContactFirstName"
        Me.lblFarmContactFirstName.Size = New System.Drawing.Size(124, 23)
        Me.lblFarmContactFirstName.TabIndex = 2
        Me.lblFarmContactFirstName.Text = "Contact - First Name"
        '
        'cboGrowingSeasonSeason
        '
        Me.cboGrowingSeasonSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGrowingSeasonSeason.ItemHeight = 13
        Me.cboGrowingSeasonSeason.Location = New System.Drawing.Point(224, 176)
        Me.cboGrowingSeasonSeason.Name = "cboGrowingSeasonSeason"
        Me.cboGrowingSeasonSeason.Size = New System.Drawing.Size(132, 21)
        Me.cboGrowingSeasonSeason.TabIndex = 4
        '
        'txtGrowingSeasonYear
        '
        Me.txtGrowingSeasonYear.Location = New System.Drawing.Point(136, 176)
        Me.txtGrowingSeasonYear.Name = "txtGrowingSeasonYear"
        Me.txtGrowingSeasonYear.Size = New System.Drawing.Size(80, 20)
        Me.txtGrowingSeasonYear.TabIndex = 3
        '
        'lblGrowingSeason
        '
        Me.lblGrowingSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGrowingSeason.Location = New System.Drawing.Point(12, 176)
        Me.lblGrowingSeason.Name = "lblGrowingSeason"
        Me.lblGrowingSeason.Size = New System.Drawing.Size(124, 23)
        Me.lblGrowingSeason.TabIndex = 2
        Me.lblGrowingSeason.Text = "Growing Season"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        Me.erpDetail.DataMember = ""
        '
        'txtFarmContactSurname
        '
        Me.txtFarmContactSurname.Location = New System.Drawing.Point(300, 44)
        Me.txtFarmContactSurname.Name = "txtFarmContactSurname"
        Me.txtFarmContactSurname.Size = New System.Drawing.Size(120, 20)
        Me.txtFarmContactSurname.TabIndex = 5
        '
        'lblFarmContactSurname
        '
        Me.lblFarmContactSurname.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFarmContactSurname.Location = New System.Drawing.Point(256, 44)
        Me.lblFarmContactSurname.Name = "lblFarmContactSurname"
        Me.lblFarmContactSurname.Size = New System.Drawing.Size(48, 23)
        Me.lblFarmContactSurname.TabIndex = 4
        Me.lblFarmContactSurname.Text = "Surname"
        '
        'txtPaddock
        '
        Me.txtPaddock.Location = New System.Drawing.Point(136, 200)
        Me.txtPaddock.Name = "txtPaddock"
        Me.txtPaddock.Size = New System.Drawing.Size(268, 20)
        Me.txtPaddock.TabIndex = 6
        '
        'lblPaddock
        '
        Me.lblPaddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaddock.Location = New System.Drawing.Point(12, 200)
        Me.lblPaddock.Name = "lblPaddock"
        Me.lblPaddock.Size = New System.Drawing.Size(124, 23)
        Me.lblPaddock.TabIndex = 5
        Me.lblPaddock.Text = "All Paddocks"
        '
        'cmdPaddock
        '
        Me.cmdPaddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPaddock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPaddock.Location = New System.Drawing.Point(404, 200)
        Me.cmdPaddock.Name = "cmdPaddock"
        Me.cmdPaddock.Size = New System.Drawing.Size(20, 20)
        Me.cmdPaddock.TabIndex = 7
        Me.cmdPaddock.Text = "..."
        '
        'gbxOrganisation
        '
        Me.gbxOrganisation.Controls.Add(Me.txtZone)
        Me.gbxOrganisation.Controls.Add(Me.btnSetDefaultZone)
        Me.gbxOrganisation.Controls.Add(Me.Label1)
        Me.gbxOrganisation.Controls.Add(Me.txtOrganisationLDF)
        Me.gbxOrganisation.Controls.Add(Me.lblAccountNumber)
        Me.gbxOrganisation.Controls.Add(Me.txtOrganisation)
        Me.gbxOrganisation.Controls.Add(Me.lblOrganisation)
        Me.gbxOrganisation.Controls.Add(Me.txtAccountNumber)
        Me.gbxOrganisation.Controls.Add(Me.lblOrganisationLDF)
        Me.gbxOrganisation.Controls.Add(Me.chkAccountExists)
        Me.gbxOrganisation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxOrganisation.Location = New System.Drawing.Point(4, 5)
        Me.gbxOrganisation.Name = "gbxOrganisation"
        Me.gbxOrganisation.Size = New System.Drawing.Size(432, 92)
        Me.gbxOrganisation.TabIndex = 0
        Me.gbxOrganisation.TabStop = False
        Me.gbxOrganisation.Text = "Trading  Name Details"
        '
        'txtZone
        '
        Me.txtZone.Location = New System.Drawing.Point(370, 67)
        Me.txtZone.Name = "txtZone"
        Me.txtZone.Size = New System.Drawing.Size(29, 20)
        Me.txtZone.TabIndex = 8
        '
        'btnSetDefaultZone
        '
        Me.btnSetDefaultZone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSetDefaultZone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetDefaultZone.Image = My.Resources.Resources.pin
        Me.btnSetDefaultZone.Location = New System.Drawing.Point(405, 67)
        Me.btnSetDefaultZone.Name = "btnSetDefaultZone"
        Me.btnSetDefaultZone.Size = New System.Drawing.Size(20, 20)
        Me.btnSetDefaultZone.TabIndex = 8
        Me.btnSetDefaultZone.Text = "..."
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(340, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 19)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Zone"
        '
        'gbxFarm
        '
        Me.gbxFarm.Controls.Add(Me.txtFarmContactSurname)
        Me.gbxFarm.Controls.Add(Me.lblFarmContactFirstName)
        Me.gbxFarm.Controls.Add(Me.txtFarm)
        Me.gbxFarm.Controls.Add(Me.lblFarmContactSurname)
        Me.gbxFarm.Controls.Add(Me.lblFarm)
        Me.gbxFarm.Controls.Add(Me.txtFarmContactFirstName)
        Me.gbxFarm.Controls.Add(Me.barFarm)
        Me.gbxFarm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxFarm.Location = New System.Drawing.Point(4, 100)
        Me.gbxFarm.Name = "gbxFarm"
        Me.gbxFarm.Size = New System.Drawing.Size(432, 72)
        Me.gbxFarm.TabIndex = 1
        Me.gbxFarm.TabStop = False
        Me.gbxFarm.Text = "Farm Details"
        '
        'barFarm
        '
        Me.barFarm.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFarmSelect, Me.btnFarmNew, Me.btnFarmEdit})
        Me.barFarm.Location = New System.Drawing.Point(340, 16)
        Me.barFarm.Name = "barFarm"
        Me.barFarm.Size = New System.Drawing.Size(80, 24)
        Me.barFarm.Stretch = True
        Me.barFarm.TabIndex = 32
        Me.barFarm.TabStop = False
        '
        'btnFarmSelect
        '
        Me.btnFarmSelect.Icon = CType(resources.GetObject("btnFarmSelect.Icon"), System.Drawing.Icon)
        Me.btnFarmSelect.Name = "btnFarmSelect"
        Me.btnFarmSelect.Tooltip = "Select Farm"
        '
        'btnFarmNew
        '
        Me.btnFarmNew.Icon = CType(resources.GetObject("btnFarmNew.Icon"), System.Drawing.Icon)
        Me.btnFarmNew.Name = "btnFarmNew"
        Me.btnFarmNew.Tooltip = "Create new Farm"
        '
        'btnFarmEdit
        '
        Me.btnFarmEdit.Icon = CType(resources.GetObject("btnFarmEdit.Icon"), System.Drawing.Icon)
        Me.btnFarmEdit.Name = "btnFarmEdit"
        Me.btnFarmEdit.Tooltip = "Edit Farm"
        '
        'BalloonTip
        '
        Me.BalloonTip.CaptionIcon = CType(resources.GetObject("BalloonTip.CaptionIcon"), System.Drawing.Icon)
        '
        'rtbSummary
        '
        Me.rtbSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbSummary.Location = New System.Drawing.Point(448, 4)
        Me.rtbSummary.Name = "rtbSummary"
        Me.rtbSummary.ReadOnly = True
        Me.rtbSummary.Size = New System.Drawing.Size(340, 232)
        Me.rtbSummary.TabIndex = 14
        Me.rtbSummary.TabStop = False
        Me.rtbSummary.Text = ""
        '
        'check_EnableBalloons
        '
        Me.check_EnableBalloons.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.check_EnableBalloons.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.check_EnableBalloons.Location = New System.Drawing.Point(8, 434)
        Me.check_EnableBalloons.Name = "check_EnableBalloons"
        Me.check_EnableBalloons.Size = New System.Drawing.Size(220, 24)
        Me.check_EnableBalloons.TabIndex = 15
        Me.check_EnableBalloons.Text = "Enable balloon information messages"
        '
        'TabControl_Main
        '
        Me.TabControl_Main.CanReorderTabs = True
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 0
        Me.TabControl_Main.Size = New System.Drawing.Size(444, 260)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_Main.TabIndex = 16
        Me.TabControl_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Import)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_GPS)
        Me.TabControl_Main.Text = "TabControl1"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.Panel1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(444, 235)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.TabItem_Import
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gbxOrganisation)
        Me.Panel1.Controls.Add(Me.txtPaddock)
        Me.Panel1.Controls.Add(Me.cmdPaddock)
        Me.Panel1.Controls.Add(Me.gbxFarm)
        Me.Panel1.Controls.Add(Me.txtGrowingSeasonYear)
        Me.Panel1.Controls.Add(Me.cboGrowingSeasonSeason)
        Me.Panel1.Controls.Add(Me.lblPaddock)
        Me.Panel1.Controls.Add(Me.lblGrowingSeason)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(442, 233)
        Me.Panel1.TabIndex = 0
        '
        'TabItem_Import
        '
        Me.TabItem_Import.AttachedControl = Me.TabControlPanel1
        Me.TabItem_Import.Name = "TabItem_Import"
        Me.TabItem_Import.Text = "Import Details"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.Panel2)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(444, 235)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.TabItem_GPS
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.groupbox_GPS)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(442, 233)
        Me.Panel2.TabIndex = 1
        '
        'groupbox_GPS
        '
        Me.groupbox_GPS.Controls.Add(Me.button_GPSDefaults)
        Me.groupbox_GPS.Controls.Add(Me.combo_GPSFormat)
        Me.groupbox_GPS.Controls.Add(Me.label_GPSFormat)
        Me.groupbox_GPS.Controls.Add(Me.combo_GPSGrid)
        Me.groupbox_GPS.Controls.Add(Me.label_GPSGrid)
        Me.groupbox_GPS.Controls.Add(Me.combo_GPSDatum)
        Me.groupbox_GPS.Controls.Add(Me.label_GPSDatum)
        Me.groupbox_GPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupbox_GPS.Location = New System.Drawing.Point(8, 8)
        Me.groupbox_GPS.Name = "groupbox_GPS"
        Me.groupbox_GPS.Size = New System.Drawing.Size(276, 128)
        Me.groupbox_GPS.TabIndex = 3
        Me.groupbox_GPS.TabStop = False
        Me.groupbox_GPS.Text = "Lab Test Import GPS Coordinate System"
        '
        'button_GPSDefaults
        '
        Me.button_GPSDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_GPSDefaults.Location = New System.Drawing.Point(180, 96)
        Me.button_GPSDefaults.Name = "button_GPSDefaults"
        Me.button_GPSDefaults.Size = New System.Drawing.Size(80, 24)
        Me.button_GPSDefaults.TabIndex = 7
        Me.button_GPSDefaults.Text = "Defaults"
        '
        'combo_GPSFormat
        '
        Me.combo_GPSFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_GPSFormat.Location = New System.Drawing.Point(60, 20)
        Me.combo_GPSFormat.Name = "combo_GPSFormat"
        Me.combo_GPSFormat.Size = New System.Drawing.Size(200, 21)
        Me.combo_GPSFormat.TabIndex = 2
        '
        'label_GPSFormat
        '
        Me.label_GPSFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GPSFormat.Location = New System.Drawing.Point(8, 20)
        Me.label_GPSFormat.Name = "label_GPSFormat"
        Me.label_GPSFormat.Size = New System.Drawing.Size(48, 23)
        Me.label_GPSFormat.TabIndex = 1
        Me.label_GPSFormat.Text = "Format"
        '
        'combo_GPSGrid
        '
        Me.combo_GPSGrid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_GPSGrid.Location = New System.Drawing.Point(60, 68)
        Me.combo_GPSGrid.Name = "combo_GPSGrid"
        Me.combo_GPSGrid.Size = New System.Drawing.Size(200, 21)
        Me.combo_GPSGrid.TabIndex = 6
        '
        'label_GPSGrid
        '
        Me.label_GPSGrid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GPSGrid.Location = New System.Drawing.Point(8, 68)
        Me.label_GPSGrid.Name = "label_GPSGrid"
        Me.label_GPSGrid.Size = New System.Drawing.Size(48, 23)
        Me.label_GPSGrid.TabIndex = 5
        Me.label_GPSGrid.Text = "Grid"
        '
        'combo_GPSDatum
        '
        Me.combo_GPSDatum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_GPSDatum.Location = New System.Drawing.Point(60, 44)
        Me.combo_GPSDatum.Name = "combo_GPSDatum"
        Me.combo_GPSDatum.Size = New System.Drawing.Size(200, 21)
        Me.combo_GPSDatum.TabIndex = 4
        '
        'label_GPSDatum
        '
        Me.label_GPSDatum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GPSDatum.Location = New System.Drawing.Point(8, 44)
        Me.label_GPSDatum.Name = "label_GPSDatum"
        Me.label_GPSDatum.Size = New System.Drawing.Size(48, 23)
        Me.label_GPSDatum.TabIndex = 3
        Me.label_GPSDatum.Text = "Datum"
        '
        'TabItem_GPS
        '
        Me.TabItem_GPS.AttachedControl = Me.TabControlPanel2
        Me.TabItem_GPS.Name = "TabItem_GPS"
        Me.TabItem_GPS.Text = "GPS Details"
        '
        'text_EastingNorthingZone
        '
        Me.text_EastingNorthingZone.Location = New System.Drawing.Point(576, 240)
        Me.text_EastingNorthingZone.Name = "text_EastingNorthingZone"
        Me.text_EastingNorthingZone.Size = New System.Drawing.Size(44, 20)
        Me.text_EastingNorthingZone.TabIndex = 18
        '
        'label_EastingNorthingZone
        '
        Me.label_EastingNorthingZone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_EastingNorthingZone.Location = New System.Drawing.Point(452, 240)
        Me.label_EastingNorthingZone.Name = "label_EastingNorthingZone"
        Me.label_EastingNorthingZone.Size = New System.Drawing.Size(124, 23)
        Me.label_EastingNorthingZone.TabIndex = 17
        Me.label_EastingNorthingZone.Text = "Easting/Northing Zone"
        '
        'frmImportLabTestManual
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 468)
        Me.Controls.Add(Me.text_EastingNorthingZone)
        Me.Controls.Add(Me.grid_LabTests)
        Me.Controls.Add(Me.label_EastingNorthingZone)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.check_EnableBalloons)
        Me.Controls.Add(Me.rtbSummary)
        Me.Controls.Add(Me.button_Close)
        Me.Controls.Add(Me.button_Import)
        Me.Controls.Add(Me.button_Next)
        Me.Controls.Add(Me.button_Back)
        Me.Name = "frmImportLabTestManual"
        Me.ShowInTaskbar = False
        Me.Text = "Lab Test Import"
        CType(Me.grid_LabTests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxOrganisation.ResumeLayout(False)
        Me.gbxOrganisation.PerformLayout()
        Me.gbxFarm.ResumeLayout(False)
        Me.gbxFarm.PerformLayout()
        CType(Me.barFarm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Main.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.groupbox_GPS.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFarm As System.Windows.Forms.TextBox
    Friend WithEvents lblFarm As System.Windows.Forms.Label
    Friend WithEvents txtAccountNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountNumber As System.Windows.Forms.Label
    Friend WithEvents chkAccountExists As System.Windows.Forms.CheckBox
    Friend WithEvents txtOrganisationLDF As System.Windows.Forms.TextBox
    Friend WithEvents lblOrganisationLDF As System.Windows.Forms.Label
    Friend WithEvents txtOrganisation As System.Windows.Forms.TextBox
    Friend WithEvents lblOrganisation As System.Windows.Forms.Label
    Friend WithEvents cboGrowingSeasonSeason As System.Windows.Forms.ComboBox
    Friend WithEvents txtGrowingSeasonYear As System.Windows.Forms.TextBox
    Friend WithEvents lblGrowingSeason As System.Windows.Forms.Label
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblFarmContactFirstName As System.Windows.Forms.Label
    Friend WithEvents lblFarmContactSurname As System.Windows.Forms.Label
    Friend WithEvents txtFarmContactFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtFarmContactSurname As System.Windows.Forms.TextBox
    Friend WithEvents txtPaddock As System.Windows.Forms.TextBox
    Friend WithEvents lblPaddock As System.Windows.Forms.Label
    Friend WithEvents cmdPaddock As System.Windows.Forms.Button
    Friend WithEvents gbxOrganisation As System.Windows.Forms.GroupBox
    Friend WithEvents gbxFarm As System.Windows.Forms.GroupBox
    Friend WithEvents barFarm As DevComponents.DotNetBar.Bar
    Friend WithEvents btnFarmSelect As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFarmNew As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFarmEdit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents BalloonTip As DevComponents.DotNetBar.BalloonTip
    Friend WithEvents rtbSummary As System.Windows.Forms.RichTextBox
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabItem_Import As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabItem_GPS As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents groupbox_GPS As System.Windows.Forms.GroupBox
    Friend WithEvents button_GPSDefaults As System.Windows.Forms.Button
    Friend WithEvents combo_GPSFormat As System.Windows.Forms.ComboBox
    Friend WithEvents label_GPSFormat As System.Windows.Forms.Label
    Friend WithEvents combo_GPSGrid As System.Windows.Forms.ComboBox
    Friend WithEvents label_GPSGrid As System.Windows.Forms.Label
    Friend WithEvents combo_GPSDatum As System.Windows.Forms.ComboBox
    Friend WithEvents label_GPSDatum As System.Windows.Forms.Label
    Friend WithEvents text_EastingNorthingZone As System.Windows.Forms.TextBox
    Friend WithEvents label_EastingNorthingZone As System.Windows.Forms.Label
    Friend WithEvents grid_LabTests As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents button_Back As System.Windows.Forms.Button
    Friend WithEvents button_Next As System.Windows.Forms.Button
    Friend WithEvents button_Import As System.Windows.Forms.Button
    Friend WithEvents button_Close As System.Windows.Forms.Button
    Friend WithEvents txtZone As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSetDefaultZone As System.Windows.Forms.Button
    Friend WithEvents check_EnableBalloons As System.Windows.Forms.CheckBox
End Class
