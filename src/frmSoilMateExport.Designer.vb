<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSoilMateExport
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
    Friend WithEvents lblExport As System.Windows.Forms.Label
    Friend WithEvents gbxGrowingSeasonLimit As System.Windows.Forms.GroupBox
    Friend WithEvents cboSeason As System.Windows.Forms.ComboBox
    Friend WithEvents lblSeason As System.Windows.Forms.Label
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents cboYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmdExport As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents imlTreeView As System.Windows.Forms.ImageList
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdClearAll As System.Windows.Forms.Button
    Friend WithEvents tree_Export As DevComponents.AdvTree.AdvTree
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents progress_bar As System.Windows.Forms.ProgressBar

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.imlTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.lblExport = New System.Windows.Forms.Label()
        Me.gbxGrowingSeasonLimit = New System.Windows.Forms.GroupBox()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.cboYear = New System.Windows.Forms.ComboBox()
        Me.lblSeason = New System.Windows.Forms.Label()
        Me.cboSeason = New System.Windows.Forms.ComboBox()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.cmdClearAll = New System.Windows.Forms.Button()
        Me.progress_bar = New System.Windows.Forms.ProgressBar()
        Me.tree_Export = New DevComponents.AdvTree.AdvTree()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.gbxGrowingSeasonLimit.SuspendLayout()
        CType(Me.tree_Export, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlTreeView
        '
        Me.imlTreeView.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imlTreeView.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlTreeView.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblExport
        '
        Me.lblExport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblExport.Location = New System.Drawing.Point(8, 8)
        Me.lblExport.Name = "lblExport"
        Me.lblExport.Size = New System.Drawing.Size(352, 16)
        Me.lblExport.TabIndex = 1
        Me.lblExport.Text = "Selected items to export"
        '
        'gbxGrowingSeasonLimit
        '
        Me.gbxGrowingSeasonLimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxGrowingSeasonLimit.Controls.Add(Me.lblYear)
        Me.gbxGrowingSeasonLimit.Controls.Add(Me.cboYear)
        Me.gbxGrowingSeasonLimit.Controls.Add(Me.lblSeason)
        Me.gbxGrowingSeasonLimit.Controls.Add(Me.cboSeason)
        Me.gbxGrowingSeasonLimit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxGrowingSeasonLimit.Location = New System.Drawing.Point(368, 24)
        Me.gbxGrowingSeasonLimit.Name = "gbxGrowingSeasonLimit"
        Me.gbxGrowingSeasonLimit.Size = New System.Drawing.Size(216, 80)
        Me.gbxGrowingSeasonLimit.TabIndex = 2
        Me.gbxGrowingSeasonLimit.TabStop = False
        Me.gbxGrowingSeasonLimit.Text = "Limit to Growing Season"
        '
        'lblYear
        '
        Me.lblYear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblYear.Location = New System.Drawing.Point(8, 48)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(48, 23)
        Me.lblYear.TabIndex = 3
        Me.lblYear.Text = "Year"
        '
        'cboYear
        '
        Me.cboYear.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.Location = New System.Drawing.Point(56, 48)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(152, 21)
        Me.cboYear.TabIndex = 2
        '
        'lblSeason
        '
        Me.lblSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSeason.Location = New System.Drawing.Point(8, 24)
        Me.lblSeason.Name = "lblSeason"
        Me.lblSeason.Size = New System.Drawing.Size(48, 23)
        Me.lblSeason.TabIndex = 1
        Me.lblSeason.Text = "Season"
        '
        'cboSeason
        '
        Me.cboSeason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeason.Location = New System.Drawing.Point(56, 24)
        Me.cboSeason.Name = "cboSeason"
        Me.cboSeason.Size = New System.Drawing.Size(152, 21)
        Me.cboSeason.TabIndex = 0
        '
        'cmdExport
        '
        Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdExport.Location = New System.Drawing.Point(508, 368)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(75, 23)
        Me.cmdExport.TabIndex = 3
        Me.cmdExport.Text = "Export"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSelectAll.Location = New System.Drawing.Point(396, 120)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 4
        Me.cmdSelectAll.Text = "Select All"
        '
        'cmdClearAll
        '
        Me.cmdClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClearAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClearAll.Location = New System.Drawing.Point(484, 120)
        Me.cmdClearAll.Name = "cmdClearAll"
        Me.cmdClearAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdClearAll.TabIndex = 5
        Me.cmdClearAll.Text = "Clear All"
        '
        'progress_bar
        '
        Me.progress_bar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.progress_bar.Location = New System.Drawing.Point(4, 400)
        Me.progress_bar.Name = "progress_bar"
        Me.progress_bar.Size = New System.Drawing.Size(580, 12)
        Me.progress_bar.TabIndex = 8
        '
        'tree_Export
        '
        Me.tree_Export.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tree_Export.AllowDrop = True
        Me.tree_Export.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tree_Export.BackColor = System.Drawing.SystemColors.Window
        Me.tree_Export.BackgroundStyle.Class = "TreeBorderKey"
        Me.tree_Export.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.tree_Export.ExpandWidth = 14
        Me.tree_Export.HotTracking = True
        Me.tree_Export.ImageList = Me.imlTreeView
        Me.tree_Export.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.tree_Export.Location = New System.Drawing.Point(4, 27)
        Me.tree_Export.Name = "tree_Export"
        Me.tree_Export.NodeStyle = Me.ElementStyle1
        Me.tree_Export.PathSeparator = ";"
        Me.tree_Export.Size = New System.Drawing.Size(356, 367)
        Me.tree_Export.Styles.Add(Me.ElementStyle1)
        Me.tree_Export.SuspendPaint = False
        Me.tree_Export.TabIndex = 9
        Me.tree_Export.Text = "AdvTree1"
        '
        'ElementStyle1
        '
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'frmSoilMateExport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 418)
        Me.Controls.Add(Me.tree_Export)
        Me.Controls.Add(Me.progress_bar)
        Me.Controls.Add(Me.cmdClearAll)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.gbxGrowingSeasonLimit)
        Me.Controls.Add(Me.lblExport)
        Me.Name = "frmSoilMateExport"
        Me.ShowInTaskbar = False
        Me.Text = "SoilMate Export"
        Me.gbxGrowingSeasonLimit.ResumeLayout(False)
        CType(Me.tree_Export, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
