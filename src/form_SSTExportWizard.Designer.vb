<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_SSTExportWizard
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_SSTExportWizard))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard()
        Me.wpage_SelectItems = New DevComponents.DotNetBar.WizardPage()
        Me.button_ItemsClearAll = New System.Windows.Forms.Button()
        Me.button_ItemsSelectAll = New System.Windows.Forms.Button()
        Me.tree_Export = New DevComponents.AdvTree.AdvTree()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.wpage_ReviewItems = New DevComponents.DotNetBar.WizardPage()
        Me.list_ReviewTests = New System.Windows.Forms.ListView()
        Me.col_ID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col_TN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col_Farm = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col_Paddock = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col_Barcode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imagelist_TreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.col_SampleID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col_Reco = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grdSamples = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.wizard_Main.SuspendLayout()
        Me.wpage_SelectItems.SuspendLayout()
        CType(Me.tree_Export, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpage_ReviewItems.SuspendLayout()
        CType(Me.grdSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'wizard_Main
        '
        Me.wizard_Main.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.Cursor = System.Windows.Forms.Cursors.Default
        Me.wizard_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wizard_Main.FinishButtonTabIndex = 3
        '
        '
        '
        Me.wizard_Main.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BackColorGradientAngle = 90
        Me.wizard_Main.FooterStyle.BorderBottomWidth = 1
        Me.wizard_Main.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderLeftWidth = 1
        Me.wizard_Main.FooterStyle.BorderRightWidth = 1
        Me.wizard_Main.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.wizard_Main.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderTopWidth = 1
        Me.wizard_Main.FooterStyle.Class = ""
        Me.wizard_Main.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wizard_Main.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.wizard_Main.ForeColor = System.Drawing.SystemColors.ControlText
        Me.wizard_Main.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.wizard_Main.HeaderImage = CType(resources.GetObject("wizard_Main.HeaderImage"), System.Drawing.Image)
        Me.wizard_Main.HeaderImageSize = New System.Drawing.Size(32, 32)
        Me.wizard_Main.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.wizard_Main.HeaderStyle.BackColorGradientAngle = 90
        Me.wizard_Main.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.wizard_Main.HeaderStyle.BorderBottomWidth = 1
        Me.wizard_Main.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.HeaderStyle.BorderLeftWidth = 1
        Me.wizard_Main.HeaderStyle.BorderRightWidth = 1
        Me.wizard_Main.HeaderStyle.BorderTopWidth = 1
        Me.wizard_Main.HeaderStyle.Class = ""
        Me.wizard_Main.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wizard_Main.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.wizard_Main.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.wizard_Main.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Main.Name = "wizard_Main"
        Me.wizard_Main.Size = New System.Drawing.Size(875, 499)
        Me.wizard_Main.TabIndex = 2
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.wpage_SelectItems, Me.wpage_ReviewItems})
        '
        'wpage_SelectItems
        '
        Me.wpage_SelectItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectItems.AntiAlias = False
        Me.wpage_SelectItems.Controls.Add(Me.button_ItemsClearAll)
        Me.wpage_SelectItems.Controls.Add(Me.button_ItemsSelectAll)
        Me.wpage_SelectItems.Controls.Add(Me.tree_Export)
        Me.wpage_SelectItems.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectItems.Name = "wpage_SelectItems"
        Me.wpage_SelectItems.PageDescription = "Select Lab Test Results to Export"
        Me.wpage_SelectItems.PageTitle = "Welcome to Export To SST Wizard "
        Me.wpage_SelectItems.Size = New System.Drawing.Size(861, 369)
        '
        '
        '
        Me.wpage_SelectItems.Style.Class = ""
        Me.wpage_SelectItems.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.wpage_SelectItems.StyleMouseDown.Class = ""
        Me.wpage_SelectItems.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.wpage_SelectItems.StyleMouseOver.Class = ""
        Me.wpage_SelectItems.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectItems.TabIndex = 7
        '
        'button_ItemsClearAll
        '
        Me.button_ItemsClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_ItemsClearAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_ItemsClearAll.Location = New System.Drawing.Point(781, 32)
        Me.button_ItemsClearAll.Name = "button_ItemsClearAll"
        Me.button_ItemsClearAll.Size = New System.Drawing.Size(75, 23)
        Me.button_ItemsClearAll.TabIndex = 12
        Me.button_ItemsClearAll.Text = "Clear All"
        '
        'button_ItemsSelectAll
        '
        Me.button_ItemsSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_ItemsSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_ItemsSelectAll.Location = New System.Drawing.Point(781, 3)
        Me.button_ItemsSelectAll.Name = "button_ItemsSelectAll"
        Me.button_ItemsSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.button_ItemsSelectAll.TabIndex = 11
        Me.button_ItemsSelectAll.Text = "Select All"
        '
        'tree_Export
        '
        '
        '
        '
        Me.tree_Export.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tree_Export.AllowDrop = True
        Me.tree_Export.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tree_Export.BackColor = System.Drawing.SystemColors.Window
        Me.tree_Export.BackgroundStyle.Class = "TreeBorderKey"
        Me.tree_Export.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tree_Export.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.tree_Export.ExpandWidth = 14
        Me.tree_Export.HotTracking = True
        Me.tree_Export.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.tree_Export.Location = New System.Drawing.Point(5, 3)
        Me.tree_Export.Name = "tree_Export"
        Me.tree_Export.NodeStyle = Me.ElementStyle1
        Me.tree_Export.PathSeparator = ";"
        Me.tree_Export.Size = New System.Drawing.Size(770, 363)
        Me.tree_Export.Styles.Add(Me.ElementStyle1)
        Me.tree_Export.TabIndex = 10
        Me.tree_Export.Text = "AdvTree1"
        '
        'ElementStyle1
        '
        Me.ElementStyle1.Class = ""
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'wpage_ReviewItems
        '
        Me.wpage_ReviewItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_ReviewItems.AntiAlias = False
        Me.wpage_ReviewItems.Controls.Add(Me.grdSamples)
        Me.wpage_ReviewItems.Controls.Add(Me.list_ReviewTests)
        Me.wpage_ReviewItems.Location = New System.Drawing.Point(7, 72)
        Me.wpage_ReviewItems.Name = "wpage_ReviewItems"
        Me.wpage_ReviewItems.PageDescription = "Review lab test results to export, assign SST Sample ID and select Recommendation" & _
            ""
        Me.wpage_ReviewItems.PageTitle = "Welcome to Export To SST Wizard "
        Me.wpage_ReviewItems.Size = New System.Drawing.Size(861, 369)
        '
        '
        '
        Me.wpage_ReviewItems.Style.Class = ""
        Me.wpage_ReviewItems.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.wpage_ReviewItems.StyleMouseDown.Class = ""
        Me.wpage_ReviewItems.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.wpage_ReviewItems.StyleMouseOver.Class = ""
        Me.wpage_ReviewItems.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_ReviewItems.TabIndex = 8
        '
        'list_ReviewTests
        '
        Me.list_ReviewTests.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col_ID, Me.col_TN, Me.col_Farm, Me.col_Paddock, Me.col_Barcode, Me.col_SampleID, Me.col_Reco})
        Me.list_ReviewTests.Location = New System.Drawing.Point(0, 301)
        Me.list_ReviewTests.MultiSelect = False
        Me.list_ReviewTests.Name = "list_ReviewTests"
        Me.list_ReviewTests.Size = New System.Drawing.Size(782, 60)
        Me.list_ReviewTests.TabIndex = 0
        Me.list_ReviewTests.UseCompatibleStateImageBehavior = False
        Me.list_ReviewTests.View = System.Windows.Forms.View.Details
        Me.list_ReviewTests.Visible = False
        '
        'col_ID
        '
        Me.col_ID.Text = "ID"
        Me.col_ID.Width = 35
        '
        'col_TN
        '
        Me.col_TN.Text = "Trading Name"
        Me.col_TN.Width = 135
        '
        'col_Farm
        '
        Me.col_Farm.Text = "Farm"
        Me.col_Farm.Width = 123
        '
        'col_Paddock
        '
        Me.col_Paddock.Text = "Paddock"
        Me.col_Paddock.Width = 137
        '
        'col_Barcode
        '
        Me.col_Barcode.Text = "Barcode"
        Me.col_Barcode.Width = 80
        '
        'imagelist_TreeView
        '
        Me.imagelist_TreeView.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imagelist_TreeView.ImageSize = New System.Drawing.Size(16, 16)
        Me.imagelist_TreeView.TransparentColor = System.Drawing.Color.Transparent
        '
        'col_SampleID
        '
        Me.col_SampleID.Text = "SST ID"
        '
        'col_Reco
        '
        Me.col_Reco.Text = "Recommendation"
        Me.col_Reco.Width = 190
        '
        'grdSamples
        '
        Me.grdSamples.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdSamples.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdSamples.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSamples.ColumnInfo = resources.GetString("grdSamples.ColumnInfo")
        Me.grdSamples.Location = New System.Drawing.Point(5, 3)
        Me.grdSamples.Name = "grdSamples"
        Me.grdSamples.Rows.DefaultSize = 20
        Me.grdSamples.Size = New System.Drawing.Size(848, 325)
        Me.grdSamples.StyleInfo = resources.GetString("grdSamples.StyleInfo")
        Me.grdSamples.TabIndex = 22
        '
        'form_SSTExportWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(875, 499)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "form_SSTExportWizard"
        Me.Text = "Export To SST"
        Me.wizard_Main.ResumeLayout(False)
        Me.wpage_SelectItems.ResumeLayout(False)
        CType(Me.tree_Export, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpage_ReviewItems.ResumeLayout(False)
        CType(Me.grdSamples, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wizard_Main As DevComponents.DotNetBar.Wizard
    Friend WithEvents wpage_SelectItems As DevComponents.DotNetBar.WizardPage
    Friend WithEvents wpage_ReviewItems As DevComponents.DotNetBar.WizardPage
    Friend WithEvents tree_Export As DevComponents.AdvTree.AdvTree
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents button_ItemsClearAll As System.Windows.Forms.Button
    Friend WithEvents button_ItemsSelectAll As System.Windows.Forms.Button
    Friend WithEvents imagelist_TreeView As System.Windows.Forms.ImageList
    Friend WithEvents list_ReviewTests As System.Windows.Forms.ListView
    Friend WithEvents col_ID As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_TN As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Farm As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Paddock As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Barcode As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_SampleID As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Reco As System.Windows.Forms.ColumnHeader
    Friend WithEvents grdSamples As C1.Win.C1FlexGrid.C1FlexGrid
End Class
