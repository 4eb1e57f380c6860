Partial Class frmDetailRecommendationNutrientBalanceLink
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents ExplorerBar As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSaveClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFertilizerAdd As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFertilizerWizard As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFertilizerLastUsed As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFertilizerDelete As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnMoveFertlizerUp As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnMoveFertlizerDown As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents gbxCommodity As System.Windows.Forms.GroupBox
    Friend WithEvents cboCommodity As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCommodityQuantityRemoved As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkStrawRemoved As System.Windows.Forms.CheckBox
    Friend WithEvents grdNutrientBalance As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gbxStraw As System.Windows.Forms.GroupBox
    Friend WithEvents txtStrawQuantityRemoved As System.Windows.Forms.TextBox
    Friend WithEvents btnNew As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnOpen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecalcModel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents grdFertilizer As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents PanelParameters As System.Windows.Forms.Panel
    Friend WithEvents SplitterMain As System.Windows.Forms.Splitter
    Friend WithEvents gbxFertilizer As System.Windows.Forms.GroupBox
    Friend WithEvents ebg_Actions As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents ebg_Fertilizer As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_Preview As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebg_Printing As DevComponents.DotNetBar.ExplorerBarGroupItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDetailRecommendationNutrientBalanceLink))
        Me.ExplorerBar = New DevComponents.DotNetBar.ExplorerBar
        Me.ebg_Actions = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.btnNew = New DevComponents.DotNetBar.ButtonItem
        Me.btnOpen = New DevComponents.DotNetBar.ButtonItem
        Me.btnSave = New DevComponents.DotNetBar.ButtonItem
        Me.btnClose = New DevComponents.DotNetBar.ButtonItem
        Me.btnSaveClose = New DevComponents.DotNetBar.ButtonItem
        Me.btnRecalcModel = New DevComponents.DotNetBar.ButtonItem
        Me.ebg_Fertilizer = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.btnFertilizerAdd = New DevComponents.DotNetBar.ButtonItem
        Me.btnFertilizerWizard = New DevComponents.DotNetBar.ButtonItem
        Me.btnFertilizerLastUsed = New DevComponents.DotNetBar.ButtonItem
        Me.btnFertilizerDelete = New DevComponents.DotNetBar.ButtonItem
        Me.btnMoveFertlizerUp = New DevComponents.DotNetBar.ButtonItem
        Me.btnMoveFertlizerDown = New DevComponents.DotNetBar.ButtonItem
        Me.ebg_Printing = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.button_Preview = New DevComponents.DotNetBar.ButtonItem
        Me.button_Print = New DevComponents.DotNetBar.ButtonItem
        Me.gbxCommodity = New System.Windows.Forms.GroupBox
        Me.txtCommodityQuantityRemoved = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboCommodity = New System.Windows.Forms.ComboBox
        Me.gbxStraw = New System.Windows.Forms.GroupBox
        Me.chkStrawRemoved = New System.Windows.Forms.CheckBox
        Me.txtStrawQuantityRemoved = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.grdFertilizer = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grdNutrientBalance = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PanelParameters = New System.Windows.Forms.Panel
        Me.gbxFertilizer = New System.Windows.Forms.GroupBox
        Me.SplitterMain = New System.Windows.Forms.Splitter
        Me.erpDetail = New System.Windows.Forms.ErrorProvider
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxCommodity.SuspendLayout()
        Me.gbxStraw.SuspendLayout()
        CType(Me.grdFertilizer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdNutrientBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelParameters.SuspendLayout()
        Me.gbxFertilizer.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExplorerBar
        '
        Me.ExplorerBar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.ExplorerBar.BackColor = System.Drawing.SystemColors.Control
        Me.ExplorerBar.BackStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ExplorerBarBackground2
        Me.ExplorerBar.BackStyle.BackColorGradientAngle = 90
        Me.ExplorerBar.BackStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ExplorerBarBackground
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar.GroupImages = Nothing
        Me.ExplorerBar.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebg_Actions, Me.ebg_Fertilizer, Me.ebg_Printing})
        Me.ExplorerBar.Images = Nothing
        Me.ExplorerBar.Location = New System.Drawing.Point(832, 0)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(136, 526)
        Me.ExplorerBar.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
        Me.ExplorerBar.TabIndex = 2
        Me.ExplorerBar.Text = "Base Recommendation"
        Me.ExplorerBar.ThemeAware = True
        '
        'ebg_Actions
        '
        Me.ebg_Actions.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(214, Byte), CType(223, Byte), CType(247, Byte))
        Me.ebg_Actions.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebg_Actions.BackStyle.BorderBottomWidth = 1
        Me.ebg_Actions.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebg_Actions.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebg_Actions.BackStyle.BorderLeftWidth = 1
        Me.ebg_Actions.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebg_Actions.BackStyle.BorderRightWidth = 1
        Me.ebg_Actions.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebg_Actions.Expanded = True
        Me.ebg_Actions.Name = "ebg_Actions"
        Me.ebg_Actions.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
        Me.ebg_Actions.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNew, Me.btnOpen, Me.btnSave, Me.btnClose, Me.btnSaveClose, Me.btnRecalcModel})
        Me.ebg_Actions.Text = "Actions"
        Me.ebg_Actions.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebg_Actions.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(199, Byte), CType(211, Byte), CType(247, Byte))
        Me.ebg_Actions.TitleHotStyle.CornerDiameter = 3
        Me.ebg_Actions.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Actions.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Actions.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.ebg_Actions.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebg_Actions.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(199, Byte), CType(211, Byte), CType(247, Byte))
        Me.ebg_Actions.TitleStyle.CornerDiameter = 3
        Me.ebg_Actions.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Actions.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Actions.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        '
        'btnNew
        '
        Me.btnNew.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNew.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnNew.HotFontUnderline = True
        Me.btnNew.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnNew.Icon = CType(resources.GetObject("btnNew.Icon"), System.Drawing.Icon)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Text = "New"
        '
        'btnOpen
        '
        Me.btnOpen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpen.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnOpen.HotFontUnderline = True
        Me.btnOpen.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnOpen.Icon = CType(resources.GetObject("btnOpen.Icon"), System.Drawing.Icon)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Text = "Open"
        '
        'btnSave
        '
        Me.btnSave.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnSave.HotFontUnderline = True
        Me.btnSave.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnSave.Icon = CType(resources.GetObject("btnSave.Icon"), System.Drawing.Icon)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "&Save"
        '
        'btnClose
        '
        Me.btnClose.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnClose.HotFontUnderline = True
        Me.btnClose.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnClose.Icon = CType(resources.GetObject("btnClose.Icon"), System.Drawing.Icon)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "&Close"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSaveClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSaveClose.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnSaveClose.HotFontUnderline = True
        Me.btnSaveClose.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnSaveClose.Icon = CType(resources.GetObject("btnSaveClose.Icon"), System.Drawing.Icon)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Text = "Sa&ve && Close"
        '
        'btnRecalcModel
        '
        Me.btnRecalcModel.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecalcModel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRecalcModel.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnRecalcModel.HotFontUnderline = True
        Me.btnRecalcModel.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnRecalcModel.Icon = CType(resources.GetObject("btnRecalcModel.Icon"), System.Drawing.Icon)
        Me.btnRecalcModel.Name = "btnRecalcModel"
        Me.btnRecalcModel.Text = "Recalc"
        Me.btnRecalcModel.Visible = False
        '
        'ebg_Fertilizer
        '
        Me.ebg_Fertilizer.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(214, Byte), CType(223, Byte), CType(247, Byte))
        Me.ebg_Fertilizer.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebg_Fertilizer.BackStyle.BorderBottomWidth = 1
        Me.ebg_Fertilizer.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebg_Fertilizer.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebg_Fertilizer.BackStyle.BorderLeftWidth = 1
        Me.ebg_Fertilizer.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebg_Fertilizer.BackStyle.BorderRightWidth = 1
        Me.ebg_Fertilizer.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebg_Fertilizer.Expanded = True
        Me.ebg_Fertilizer.Name = "ebg_Fertilizer"
        Me.ebg_Fertilizer.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
        Me.ebg_Fertilizer.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFertilizerAdd, Me.btnFertilizerWizard, Me.btnFertilizerLastUsed, Me.btnFertilizerDelete, Me.btnMoveFertlizerUp, Me.btnMoveFertlizerDown})
        Me.ebg_Fertilizer.Text = "Fertilizer"
        Me.ebg_Fertilizer.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebg_Fertilizer.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(199, Byte), CType(211, Byte), CType(247, Byte))
        Me.ebg_Fertilizer.TitleHotStyle.CornerDiameter = 3
        Me.ebg_Fertilizer.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Fertilizer.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Fertilizer.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.ebg_Fertilizer.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebg_Fertilizer.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(199, Byte), CType(211, Byte), CType(247, Byte))
        Me.ebg_Fertilizer.TitleStyle.CornerDiameter = 3
        Me.ebg_Fertilizer.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Fertilizer.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Fertilizer.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        '
        'btnFertilizerAdd
        '
        Me.btnFertilizerAdd.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFertilizerAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFertilizerAdd.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnFertilizerAdd.HotFontUnderline = True
        Me.btnFertilizerAdd.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnFertilizerAdd.Icon = CType(resources.GetObject("btnFertilizerAdd.Icon"), System.Drawing.Icon)
        Me.btnFertilizerAdd.Name = "btnFertilizerAdd"
        Me.btnFertilizerAdd.Text = "Add"
        '
        'btnFertilizerWizard
        '
        Me.btnFertilizerWizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFertilizerWizard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFertilizerWizard.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnFertilizerWizard.HotFontUnderline = True
        Me.btnFertilizerWizard.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnFertilizerWizard.Icon = CType(resources.GetObject("btnFertilizerWizard.Icon"), System.Drawing.Icon)
        Me.btnFertilizerWizard.Name = "btnFertilizerWizard"
        Me.btnFertilizerWizard.Text = "Wizard"
        Me.btnFertilizerWizard.Visible = False
        '
        'btnFertilizerLastUsed
        '
        Me.btnFertilizerLastUsed.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFertilizerLastUsed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFertilizerLastUsed.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnFertilizerLastUsed.HotFontUnderline = True
        Me.btnFertilizerLastUsed.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnFertilizerLastUsed.Icon = CType(resources.GetObject("btnFertilizerLastUsed.Icon"), System.Drawing.Icon)
        Me.btnFertilizerLastUsed.Name = "btnFertilizerLastUsed"
        Me.btnFertilizerLastUsed.Text = "Last Used"
        '
        'btnFertilizerDelete
        '
        Me.btnFertilizerDelete.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFertilizerDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFertilizerDelete.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnFertilizerDelete.HotFontUnderline = True
        Me.btnFertilizerDelete.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnFertilizerDelete.Icon = CType(resources.GetObject("btnFertilizerDelete.Icon"), System.Drawing.Icon)
        Me.btnFertilizerDelete.Name = "btnFertilizerDelete"
        Me.btnFertilizerDelete.Text = "Delete"
        '
        'btnMoveFertlizerUp
        '
        Me.btnMoveFertlizerUp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnMoveFertlizerUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMoveFertlizerUp.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnMoveFertlizerUp.HotFontUnderline = True
        Me.btnMoveFertlizerUp.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnMoveFertlizerUp.Icon = CType(resources.GetObject("btnMoveFertlizerUp.Icon"), System.Drawing.Icon)
        Me.btnMoveFertlizerUp.Name = "btnMoveFertlizerUp"
        Me.btnMoveFertlizerUp.Text = "Move Up"
        '
        'btnMoveFertlizerDown
        '
        Me.btnMoveFertlizerDown.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnMoveFertlizerDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMoveFertlizerDown.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.btnMoveFertlizerDown.HotFontUnderline = True
        Me.btnMoveFertlizerDown.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.btnMoveFertlizerDown.Icon = CType(resources.GetObject("btnMoveFertlizerDown.Icon"), System.Drawing.Icon)
        Me.btnMoveFertlizerDown.Name = "btnMoveFertlizerDown"
        Me.btnMoveFertlizerDown.Text = "Move Down"
        '
        'ebg_Printing
        '
        Me.ebg_Printing.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(214, Byte), CType(223, Byte), CType(247, Byte))
        Me.ebg_Printing.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebg_Printing.BackStyle.BorderBottomWidth = 1
        Me.ebg_Printing.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebg_Printing.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebg_Printing.BackStyle.BorderLeftWidth = 1
        Me.ebg_Printing.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebg_Printing.BackStyle.BorderRightWidth = 1
        Me.ebg_Printing.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebg_Printing.Expanded = True
        Me.ebg_Printing.Name = "ebg_Printing"
        Me.ebg_Printing.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
        Me.ebg_Printing.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Preview, Me.button_Print})
        Me.ebg_Printing.Text = "Report Printing"
        Me.ebg_Printing.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebg_Printing.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(199, Byte), CType(211, Byte), CType(247, Byte))
        Me.ebg_Printing.TitleHotStyle.CornerDiameter = 3
        Me.ebg_Printing.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Printing.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Printing.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.ebg_Printing.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebg_Printing.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(199, Byte), CType(211, Byte), CType(247, Byte))
        Me.ebg_Printing.TitleStyle.CornerDiameter = 3
        Me.ebg_Printing.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Printing.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebg_Printing.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        '
        'button_Preview
        '
        Me.button_Preview.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Preview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Preview.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.button_Preview.HotFontUnderline = True
        Me.button_Preview.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.button_Preview.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.button_Preview.Icon = CType(resources.GetObject("button_Preview.Icon"), System.Drawing.Icon)
        Me.button_Preview.Name = "button_Preview"
        Me.button_Preview.Text = "Preview"
        '
        'button_Print
        '
        Me.button_Print.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Print.ForeColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.button_Print.HotFontUnderline = True
        Me.button_Print.HotForeColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.button_Print.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.button_Print.Icon = CType(resources.GetObject("button_Print.Icon"), System.Drawing.Icon)
        Me.button_Print.Name = "button_Print"
        Me.button_Print.Text = "Print"
        '
        'gbxCommodity
        '
        Me.gbxCommodity.BackColor = System.Drawing.Color.LightBlue
        Me.gbxCommodity.Controls.Add(Me.txtCommodityQuantityRemoved)
        Me.gbxCommodity.Controls.Add(Me.Label1)
        Me.gbxCommodity.Controls.Add(Me.cboCommodity)
        Me.gbxCommodity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxCommodity.Location = New System.Drawing.Point(8, 0)
        Me.gbxCommodity.Name = "gbxCommodity"
        Me.gbxCommodity.Size = New System.Drawing.Size(584, 49)
        Me.gbxCommodity.TabIndex = 0
        Me.gbxCommodity.TabStop = False
        Me.gbxCommodity.Text = "Commodity"
        '
        'txtCommodityQuantityRemoved
        '
        Me.txtCommodityQuantityRemoved.Location = New System.Drawing.Point(472, 16)
        Me.txtCommodityQuantityRemoved.Name = "txtCommodityQuantityRemoved"
        Me.txtCommodityQuantityRemoved.TabIndex = 2
        Me.txtCommodityQuantityRemoved.Text = ""
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(328, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Quantity removed (kg/ha)"
        '
        'cboCommodity
        '
        Me.cboCommodity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommodity.Location = New System.Drawing.Point(8, 16)
        Me.cboCommodity.Name = "cboCommodity"
        Me.cboCommodity.Size = New System.Drawing.Size(296, 21)
        Me.cboCommodity.TabIndex = 0
        '
        'gbxStraw
        '
        Me.gbxStraw.BackColor = System.Drawing.Color.LemonChiffon
        Me.gbxStraw.Controls.Add(Me.chkStrawRemoved)
        Me.gbxStraw.Controls.Add(Me.txtStrawQuantityRemoved)
        Me.gbxStraw.Controls.Add(Me.Label2)
        Me.gbxStraw.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxStraw.Location = New System.Drawing.Point(8, 56)
        Me.gbxStraw.Name = "gbxStraw"
        Me.gbxStraw.Size = New System.Drawing.Size(584, 48)
        Me.gbxStraw.TabIndex = 1
        Me.gbxStraw.TabStop = False
        Me.gbxStraw.Text = "Straw"
        '
        'chkStrawRemoved
        '
        Me.chkStrawRemoved.Enabled = False
        Me.chkStrawRemoved.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkStrawRemoved.Location = New System.Drawing.Point(8, 16)
        Me.chkStrawRemoved.Name = "chkStrawRemoved"
        Me.chkStrawRemoved.Size = New System.Drawing.Size(128, 24)
        Me.chkStrawRemoved.TabIndex = 0
        Me.chkStrawRemoved.Text = "Straw removed?"
        '
        'txtStrawQuantityRemoved
        '
        Me.txtStrawQuantityRemoved.Enabled = False
        Me.txtStrawQuantityRemoved.Location = New System.Drawing.Point(472, 16)
        Me.txtStrawQuantityRemoved.Name = "txtStrawQuantityRemoved"
        Me.txtStrawQuantityRemoved.TabIndex = 2
        Me.txtStrawQuantityRemoved.Text = ""
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(328, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Quantity removed (kg/ha)"
        '
        'grdFertilizer
        '
        Me.grdFertilizer.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdFertilizer.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdFertilizer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdFertilizer.ColumnInfo = "3,0,0,0,0,85,Columns:0{Width:419;Name:""Fertilizer"";Caption:""Fertilizer"";DataType:System.String;TextAlign:LeftCenter;ComboList:""..."";}" & vbTab & _
            "1{Width:60;Caption:""Rate "";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "2{Width:60;Caption:""Units"";DataType:System.String;TextAlign:LeftCenter;}" & vbTab
        Me.grdFertilizer.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdFertilizer.Location = New System.Drawing.Point(8, 16)
        Me.grdFertilizer.Name = "grdFertilizer"
        Me.grdFertilizer.Rows.Count = 5
        Me.grdFertilizer.Rows.DefaultSize = 17
        Me.grdFertilizer.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdFertilizer.Size = New System.Drawing.Size(568, 112)
        Me.grdFertilizer.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;BackColor:Window;}" & vbTab & _
            "Alternate{BackColor:Info;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Focus{}" & vbTab & _
            "Editor{}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "NewRow{}" & vbTab & _
            "EmptyArea{BackColor:LightGreen;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab
        Me.grdFertilizer.TabIndex = 2
        '
        'grdNutrientBalance
        '
        Me.grdNutrientBalance.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdNutrientBalance.AllowEditing = False
        Me.grdNutrientBalance.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdNutrientBalance.ColumnInfo = "15,0,0,0,0,85,Columns:0{Width:125;}" & vbTab & _
            "1{Width:50;Name:""N"";Caption:""N"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "2{Width:50;Name:""P"";Caption:""P"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "3{Width:50;Name:""K"";Caption:""K"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "4{Width:50;Name:""S"";Caption:""S"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "5{Width:50;Name:""Ca"";Caption:""Ca"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "6{Width:50;Name:""Mg"";Caption:""Mg"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "7{Width:50;Name:""Na"";Caption:""Na"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "8{Width:50;Name:""Cu"";Caption:""Cu"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "9{Width:50;Name:""Zn"";Caption:""Zn"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "10{Width:50;Name:""Mn"";Caption:""Mn"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "11{Width:50;Name:""Fe"";Caption:""Fe"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "12{Width:50;Name:""B"";Caption:""B"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "13{Width:50;Name:""Cl"";Caption:""Cl"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & _
            "14{Width:50;Name:""Mo"";Caption:""Mo"";DataType:System.String;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab
        Me.grdNutrientBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdNutrientBalance.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdNutrientBalance.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdNutrientBalance.Location = New System.Drawing.Point(0, 259)
        Me.grdNutrientBalance.Name = "grdNutrientBalance"
        Me.grdNutrientBalance.Rows.Count = 5
        Me.grdNutrientBalance.Rows.DefaultSize = 17
        Me.grdNutrientBalance.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdNutrientBalance.Size = New System.Drawing.Size(832, 267)
        Me.grdNutrientBalance.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;}" & vbTab & _
            "Alternate{}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Focus{}" & vbTab & _
            "Editor{}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "NewRow{}" & vbTab & _
            "EmptyArea{BackColor:Control;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab
        Me.grdNutrientBalance.TabIndex = 1
        '
        'PanelParameters
        '
        Me.PanelParameters.Controls.Add(Me.gbxFertilizer)
        Me.PanelParameters.Controls.Add(Me.gbxCommodity)
        Me.PanelParameters.Controls.Add(Me.gbxStraw)
        Me.PanelParameters.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelParameters.Location = New System.Drawing.Point(0, 0)
        Me.PanelParameters.Name = "PanelParameters"
        Me.PanelParameters.Size = New System.Drawing.Size(832, 256)
        Me.PanelParameters.TabIndex = 0
        '
        'gbxFertilizer
        '
        Me.gbxFertilizer.BackColor = System.Drawing.Color.LightGreen
        Me.gbxFertilizer.Controls.Add(Me.grdFertilizer)
        Me.gbxFertilizer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxFertilizer.Location = New System.Drawing.Point(8, 112)
        Me.gbxFertilizer.Name = "gbxFertilizer"
        Me.gbxFertilizer.Size = New System.Drawing.Size(584, 136)
        Me.gbxFertilizer.TabIndex = 3
        Me.gbxFertilizer.TabStop = False
        Me.gbxFertilizer.Text = "Fertilizers applied"
        '
        'SplitterMain
        '
        Me.SplitterMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterMain.Location = New System.Drawing.Point(0, 256)
        Me.SplitterMain.Name = "SplitterMain"
        Me.SplitterMain.Size = New System.Drawing.Size(832, 3)
        Me.SplitterMain.TabIndex = 6
        Me.SplitterMain.TabStop = False
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        Me.erpDetail.DataMember = ""
        '
        'frmDetailRecommendationNutrientBalanceLink
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(968, 526)
        Me.Controls.Add(Me.grdNutrientBalance)
        Me.Controls.Add(Me.SplitterMain)
        Me.Controls.Add(Me.PanelParameters)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Name = "frmDetailRecommendationNutrientBalanceLink"
        Me.ShowInTaskbar = False
        Me.Text = "Nutrient balance link"
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxCommodity.ResumeLayout(False)
        Me.gbxStraw.ResumeLayout(False)
        CType(Me.grdFertilizer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdNutrientBalance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelParameters.ResumeLayout(False)
        Me.gbxFertilizer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
