<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_DorvirenExportWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_DorvirenExportWizard))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard()
        Me.wpage_SelectItems = New DevComponents.DotNetBar.WizardPage()
        Me.dgvLabTests = New System.Windows.Forms.DataGridView()
        Me.colChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colBarcode = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.Product = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.colOrg = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.colFarm = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.colPaddock = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.colTemplate = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colVariety = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLabTestID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.button_ItemsClearAll = New System.Windows.Forms.Button()
        Me.button_ItemsSelectAll = New System.Windows.Forms.Button()
        Me.wpage_ReviewItems = New DevComponents.DotNetBar.WizardPage()
        Me.list_ReviewTests = New System.Windows.Forms.ListView()
        Me.col_Barcode = New System.Windows.Forms.ColumnHeader()
        Me.col_TN = New System.Windows.Forms.ColumnHeader()
        Me.colCropVariety = New System.Windows.Forms.ColumnHeader()
        Me.imagelist_TreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.wizard_Main.SuspendLayout()
        Me.wpage_SelectItems.SuspendLayout()
        CType(Me.dgvLabTests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpage_ReviewItems.SuspendLayout()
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
        Me.wizard_Main.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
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
        '
        '
        '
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
        Me.wizard_Main.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.wizard_Main.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.wizard_Main.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Main.Name = "wizard_Main"
        Me.wizard_Main.Size = New System.Drawing.Size(845, 514)
        Me.wizard_Main.TabIndex = 2
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.wpage_SelectItems, Me.wpage_ReviewItems})
        '
        'wpage_SelectItems
        '
        Me.wpage_SelectItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectItems.AntiAlias = False
        Me.wpage_SelectItems.Controls.Add(Me.dgvLabTests)
        Me.wpage_SelectItems.Controls.Add(Me.button_ItemsClearAll)
        Me.wpage_SelectItems.Controls.Add(Me.button_ItemsSelectAll)
        Me.wpage_SelectItems.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectItems.Name = "wpage_SelectItems"
        Me.wpage_SelectItems.PageDescription = "Select Lab Test Results to Export"
        Me.wpage_SelectItems.PageTitle = "Welcome to Export To DorviRen Report Wizard "
        Me.wpage_SelectItems.Size = New System.Drawing.Size(831, 384)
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
        'dgvLabTests
        '
        Me.dgvLabTests.AllowUserToAddRows = False
        Me.dgvLabTests.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvLabTests.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvLabTests.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLabTests.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colChecked, Me.colBarcode, Me.Product, Me.colOrg, Me.colFarm, Me.colPaddock, Me.colTemplate, Me.colVariety, Me.colLabTestID})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLabTests.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvLabTests.Location = New System.Drawing.Point(0, 0)
        Me.dgvLabTests.Name = "dgvLabTests"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvLabTests.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvLabTests.RowHeadersVisible = False
        Me.dgvLabTests.Size = New System.Drawing.Size(823, 352)
        Me.dgvLabTests.TabIndex = 13
        '
        'colChecked
        '
        Me.colChecked.HeaderText = ""
        Me.colChecked.Name = "colChecked"
        Me.colChecked.Width = 20
        '
        'colBarcode
        '
        Me.colBarcode.DataPropertyName = "barcode"
        Me.colBarcode.HeaderText = "Barcode"
        Me.colBarcode.Name = "colBarcode"
        Me.colBarcode.Width = 80
        '
        'Product
        '
        Me.Product.DataPropertyName = "code"
        Me.Product.HeaderText = "Product"
        Me.Product.Name = "Product"
        Me.Product.Width = 80
        '
        'colOrg
        '
        Me.colOrg.DataPropertyName = "OrgName"
        Me.colOrg.HeaderText = "Organisation"
        Me.colOrg.Name = "colOrg"
        '
        'colFarm
        '
        Me.colFarm.DataPropertyName = "FarmName"
        Me.colFarm.HeaderText = "Farm"
        Me.colFarm.Name = "colFarm"
        Me.colFarm.Width = 150
        '
        'colPaddock
        '
        Me.colPaddock.DataPropertyName = "PaddockName"
        Me.colPaddock.HeaderText = "Paddock"
        Me.colPaddock.Name = "colPaddock"
        '
        'colTemplate
        '
        Me.colTemplate.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.colTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colTemplate.HeaderText = "Export Template"
        Me.colTemplate.Name = "colTemplate"
        Me.colTemplate.Width = 150
        '
        'colVariety
        '
        Me.colVariety.HeaderText = "Variety"
        Me.colVariety.Name = "colVariety"
        Me.colVariety.Width = 130
        '
        'colLabTestID
        '
        Me.colLabTestID.DataPropertyName = "LabTestID"
        Me.colLabTestID.HeaderText = "LabTestID"
        Me.colLabTestID.Name = "colLabTestID"
        Me.colLabTestID.Visible = False
        '
        'button_ItemsClearAll
        '
        Me.button_ItemsClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_ItemsClearAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_ItemsClearAll.Location = New System.Drawing.Point(643, 358)
        Me.button_ItemsClearAll.Name = "button_ItemsClearAll"
        Me.button_ItemsClearAll.Size = New System.Drawing.Size(75, 23)
        Me.button_ItemsClearAll.TabIndex = 12
        Me.button_ItemsClearAll.Text = "Clear All"
        Me.button_ItemsClearAll.Visible = False
        '
        'button_ItemsSelectAll
        '
        Me.button_ItemsSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_ItemsSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_ItemsSelectAll.Location = New System.Drawing.Point(562, 361)
        Me.button_ItemsSelectAll.Name = "button_ItemsSelectAll"
        Me.button_ItemsSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.button_ItemsSelectAll.TabIndex = 11
        Me.button_ItemsSelectAll.Text = "Select All"
        Me.button_ItemsSelectAll.Visible = False
        '
        'wpage_ReviewItems
        '
        Me.wpage_ReviewItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpage_ReviewItems.AntiAlias = False
        Me.wpage_ReviewItems.Controls.Add(Me.list_ReviewTests)
        Me.wpage_ReviewItems.Location = New System.Drawing.Point(7, 72)
        Me.wpage_ReviewItems.Name = "wpage_ReviewItems"
        Me.wpage_ReviewItems.PageDescription = "Review selected samples to export."
        Me.wpage_ReviewItems.PageTitle = "Export To DorviRen Report Wizard "
        Me.wpage_ReviewItems.Size = New System.Drawing.Size(831, 384)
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
        Me.list_ReviewTests.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col_Barcode, Me.col_TN, Me.colCropVariety})
        Me.list_ReviewTests.Location = New System.Drawing.Point(154, 31)
        Me.list_ReviewTests.MultiSelect = False
        Me.list_ReviewTests.Name = "list_ReviewTests"
        Me.list_ReviewTests.Size = New System.Drawing.Size(547, 302)
        Me.list_ReviewTests.TabIndex = 0
        Me.list_ReviewTests.UseCompatibleStateImageBehavior = False
        Me.list_ReviewTests.View = System.Windows.Forms.View.Details
        '
        'col_Barcode
        '
        Me.col_Barcode.Text = "Barcode"
        Me.col_Barcode.Width = 100
        '
        'col_TN
        '
        Me.col_TN.Text = "Template Name"
        Me.col_TN.Width = 270
        '
        'colCropVariety
        '
        Me.colCropVariety.Text = "Variety"
        Me.colCropVariety.Width = 150
        '
        'imagelist_TreeView
        '
        Me.imagelist_TreeView.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imagelist_TreeView.ImageSize = New System.Drawing.Size(16, 16)
        Me.imagelist_TreeView.TransparentColor = System.Drawing.Color.Transparent
        '
        'form_DorvirenExportWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(845, 514)
        Me.ControlBox = False
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "form_DorvirenExportWizard"
        Me.Text = "Export To DorviRen Excel Report"
        Me.wizard_Main.ResumeLayout(False)
        Me.wpage_SelectItems.ResumeLayout(False)
        CType(Me.dgvLabTests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpage_ReviewItems.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wizard_Main As DevComponents.DotNetBar.Wizard
    Friend WithEvents wpage_SelectItems As DevComponents.DotNetBar.WizardPage
    Friend WithEvents wpage_ReviewItems As DevComponents.DotNetBar.WizardPage
    Friend WithEvents button_ItemsClearAll As System.Windows.Forms.Button
    Friend WithEvents button_ItemsSelectAll As System.Windows.Forms.Button
    Friend WithEvents imagelist_TreeView As System.Windows.Forms.ImageList
    Friend WithEvents list_ReviewTests As System.Windows.Forms.ListView
    Friend WithEvents col_TN As System.Windows.Forms.ColumnHeader
    Friend WithEvents dgvLabTests As System.Windows.Forms.DataGridView
    Friend WithEvents col_Barcode As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCropVariety As System.Windows.Forms.ColumnHeader
    Friend WithEvents colChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colBarcode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents Product As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents colOrg As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents colFarm As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents colPaddock As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents colTemplate As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colVariety As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLabTestID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn

End Class
