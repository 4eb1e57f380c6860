<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecommendationSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecommendationSearch))
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.lblSearch = New DevComponents.DotNetBar.LabelItem()
        Me.txtSearch = New DevComponents.DotNetBar.TextBoxItem()
        Me.btnSearch = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSearchClear = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRefresh = New DevComponents.DotNetBar.ButtonItem()
        Me.btnAddReco = New DevComponents.DotNetBar.ButtonItem()
        Me.lblFilterText = New DevComponents.DotNetBar.LabelItem()
        Me.biDelete = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChangeOwner = New DevComponents.DotNetBar.ButtonItem()
        Me.biClose = New DevComponents.DotNetBar.ButtonItem()
        Me.grid_R = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_R, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Bar1.DockedBorderStyle = DevComponents.DotNetBar.eBorderType.Etched
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblSearch, Me.txtSearch, Me.btnSearch, Me.btnSearchClear, Me.btnRefresh, Me.btnAddReco, Me.lblFilterText, Me.biDelete, Me.btnChangeOwner, Me.biClose})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.PaddingLeft = 15
        Me.Bar1.RoundCorners = False
        Me.Bar1.Size = New System.Drawing.Size(1268, 31)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabIndex = 0
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        Me.Bar1.WrapItemsDock = True
        '
        'lblSearch
        '
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Text = "Filter Recommendations"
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
        'btnRefresh
        '
        Me.btnRefresh.Image = My.Resources.Resources.refresh
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "ButtonItem1"
        '
        'btnAddReco
        '
        Me.btnAddReco.BeginGroup = True
        Me.btnAddReco.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAddReco.Image = My.Resources.Resources.Document_New_icon
        Me.btnAddReco.Name = "btnAddReco"
        Me.btnAddReco.Text = "Create New"
        Me.btnAddReco.Tooltip = "Add New Recommendation"
        '
        'lblFilterText
        '
        Me.lblFilterText.ForeColor = System.Drawing.Color.OliveDrab
        Me.lblFilterText.Name = "lblFilterText"
        '
        'biDelete
        '
        Me.biDelete.BeginGroup = True
        Me.biDelete.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.biDelete.Image = My.Resources.Resources.trash__delete__16x16
        Me.biDelete.Name = "biDelete"
        Me.biDelete.Text = "Delete Selection"
        '
        'btnChangeOwner
        '
        Me.btnChangeOwner.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnChangeOwner.Image = CType(resources.GetObject("btnChangeOwner.Image"), System.Drawing.Image)
        Me.btnChangeOwner.Name = "btnChangeOwner"
        Me.btnChangeOwner.Text = "Make Me Owner"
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
        'grid_R
        '
        Me.grid_R.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_R.AllowFiltering = True
        Me.grid_R.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_R.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grid_R.ColumnInfo = resources.GetString("grid_R.ColumnInfo")
        Me.grid_R.Location = New System.Drawing.Point(14, 33)
        Me.grid_R.Name = "grid_R"
        Me.grid_R.Rows.DefaultSize = 17
        Me.grid_R.Size = New System.Drawing.Size(1236, 588)
        Me.grid_R.StyleInfo = resources.GetString("grid_R.StyleInfo")
        Me.grid_R.TabIndex = 1
        Me.grid_R.Tree.Column = 0
        Me.grid_R.Tree.LineColor = System.Drawing.Color.Brown
        '
        'frmRecommendationSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1268, 658)
        Me.Controls.Add(Me.grid_R)
        Me.Controls.Add(Me.Bar1)
        Me.Name = "frmRecommendationSearch"
        Me.ShowIcon = False
        Me.Text = "Recommendation Search"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_R, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents txtSearch As DevComponents.DotNetBar.TextBoxItem
    Friend WithEvents btnSearch As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents grid_R As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnSearchClear As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lblSearch As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblFilterText As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnAddReco As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents biDelete As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRefresh As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnChangeOwner As DevComponents.DotNetBar.ButtonItem
End Class
