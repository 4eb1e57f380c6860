<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTradingNameSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTradingNameSearch))
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.btnAddOrg = New DevComponents.DotNetBar.ButtonItem
        Me.lblSearch = New DevComponents.DotNetBar.LabelItem
        Me.txtSearch = New DevComponents.DotNetBar.TextBoxItem
        Me.btnSearch = New DevComponents.DotNetBar.ButtonItem
        Me.btnSearchClear = New DevComponents.DotNetBar.ButtonItem
        Me.btnAddPO = New DevComponents.DotNetBar.ButtonItem
        Me.lblFilterText = New DevComponents.DotNetBar.LabelItem
        Me.biClose = New DevComponents.DotNetBar.ButtonItem
        Me.grid_TN = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.C1SuperTooltip1 = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_TN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Owner = Me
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
        Me.Bar1.DockedBorderStyle = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnAddOrg, Me.lblSearch, Me.txtSearch, Me.btnSearch, Me.btnSearchClear, Me.btnAddPO, Me.lblFilterText, Me.biClose})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.PaddingLeft = 15
        Me.Bar1.RoundCorners = False
        Me.Bar1.Size = New System.Drawing.Size(1198, 31)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabIndex = 0
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        Me.Bar1.WrapItemsDock = True
        '
        'btnAddOrg
        '
        Me.btnAddOrg.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAddOrg.Image = My.Resources.Resources.Document_New_icon
        Me.btnAddOrg.Name = "btnAddOrg"
        Me.btnAddOrg.Text = "Add Trading Name"
        '
        'lblSearch
        '
        Me.lblSearch.BeginGroup = True
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Text = "  Filter Trading Names"
        '
        'txtSearch
        '
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.TextBoxWidth = 150
        Me.txtSearch.WatermarkColor = System.Drawing.SystemColors.GrayText
        '
        'btnSearch
        '
        Me.btnSearch.Image = My.Resources.Resources.filter_1
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Tooltip = "Filter PO List"
        '
        'btnSearchClear
        '
        Me.btnSearchClear.Image = My.Resources.Resources.filter__delete__16x16
        Me.btnSearchClear.Name = "btnSearchClear"
        Me.btnSearchClear.Tooltip = "Clear Filter"
        '
        'btnAddPO
        '
        Me.btnAddPO.Image = My.Resources.Resources.Document_New_icon
        Me.btnAddPO.Name = "btnAddPO"
        Me.btnAddPO.Tooltip = "Add New PO"
        Me.btnAddPO.Visible = False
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
        Me.biClose.Image = My.Resources.Resources.cancel_icon
        Me.biClose.Name = "biClose"
        Me.biClose.Text = "Close Window"
        Me.biClose.Tooltip = "Close PO List window"
        '
        'grid_TN
        '
        Me.grid_TN.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_TN.AllowFiltering = True
        Me.grid_TN.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_TN.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_TN.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grid_TN.ColumnInfo = resources.GetString("grid_TN.ColumnInfo")
        Me.grid_TN.Location = New System.Drawing.Point(14, 33)
        Me.grid_TN.Name = "grid_TN"
        Me.grid_TN.Rows.DefaultSize = 17
        Me.grid_TN.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.grid_TN.Size = New System.Drawing.Size(1172, 580)
        Me.grid_TN.StyleInfo = resources.GetString("grid_TN.StyleInfo")
        Me.grid_TN.TabIndex = 1
        Me.grid_TN.Tree.Column = 0
        Me.grid_TN.Tree.LineColor = System.Drawing.Color.Brown
        Me.grid_TN.Tree.LineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        '
        'C1SuperTooltip1
        '
        Me.C1SuperTooltip1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.C1SuperTooltip1.Opacity = 1.0R
        '
        'frmTradingNameSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1198, 659)
        Me.Controls.Add(Me.grid_TN)
        Me.Controls.Add(Me.Bar1)
        Me.MinimizeBox = False
        Me.Name = "frmTradingNameSearch"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Trading Name Search"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_TN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents txtSearch As DevComponents.DotNetBar.TextBoxItem
    Friend WithEvents btnSearch As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents grid_TN As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnSearchClear As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lblSearch As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblFilterText As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnAddPO As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents btnAddOrg As DevComponents.DotNetBar.ButtonItem
End Class
