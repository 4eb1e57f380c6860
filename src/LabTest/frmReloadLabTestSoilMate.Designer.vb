Namespace LabTest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReloadLabTestSoilMate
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

    Friend WithEvents ExplorerBar_Main As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents button_Close As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents splitter_Main As System.Windows.Forms.Splitter
    Friend WithEvents group_Action As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents group_Selection As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_SelectAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_ClearAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Reload As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents group_Parameters As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents check_OpenRecOnReload As System.Windows.Forms.CheckBox
    Friend WithEvents progress_Recommedations As System.Windows.Forms.ProgressBar
    Friend WithEvents tree_Reload As DevComponents.AdvTree.AdvTree
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents progress_Generation As System.Windows.Forms.ProgressBar
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReloadLabTestSoilMate))
        Me.ExplorerBar_Main = New DevComponents.DotNetBar.ExplorerBar
        Me.group_Action = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.button_Reload = New DevComponents.DotNetBar.ButtonItem
        Me.button_Close = New DevComponents.DotNetBar.ButtonItem
        Me.group_Selection = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.button_SelectAll = New DevComponents.DotNetBar.ButtonItem
        Me.button_ClearAll = New DevComponents.DotNetBar.ButtonItem
        Me.splitter_Main = New System.Windows.Forms.Splitter
        Me.group_Parameters = New System.Windows.Forms.GroupBox
        Me.check_OpenRecOnReload = New System.Windows.Forms.CheckBox
        Me.progress_Generation = New System.Windows.Forms.ProgressBar
        Me.progress_Recommedations = New System.Windows.Forms.ProgressBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tree_Reload = New DevComponents.AdvTree.AdvTree
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
        CType(Me.ExplorerBar_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_Parameters.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.tree_Reload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExplorerBar_Main
        '
        Me.ExplorerBar_Main.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.ExplorerBar_Main.BackColor = System.Drawing.SystemColors.Control
        '
        '
        '
        Me.ExplorerBar_Main.BackStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ExplorerBarBackground2
        Me.ExplorerBar_Main.BackStyle.BackColorGradientAngle = 90
        Me.ExplorerBar_Main.BackStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ExplorerBarBackground
        Me.ExplorerBar_Main.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExplorerBar_Main.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar_Main.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar_Main.GroupImages = Nothing
        Me.ExplorerBar_Main.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.group_Action, Me.group_Selection})
        Me.ExplorerBar_Main.Images = Nothing
        Me.ExplorerBar_Main.Location = New System.Drawing.Point(408, 0)
        Me.ExplorerBar_Main.Name = "ExplorerBar_Main"
        Me.ExplorerBar_Main.Size = New System.Drawing.Size(104, 446)
        Me.ExplorerBar_Main.TabIndex = 18
        Me.ExplorerBar_Main.Text = "ExplorerBar1"
        '
        'group_Action
        '
        Me.group_Action.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.group_Action.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.group_Action.BackStyle.BorderColor = System.Drawing.Color.White
        Me.group_Action.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.group_Action.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.group_Action.BackStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.group_Action.Cursor = System.Windows.Forms.Cursors.Default
        Me.group_Action.Expanded = True
        Me.group_Action.Name = "group_Action"
        Me.group_Action.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Reload, Me.button_Close})
        Me.group_Action.Text = "Action"
        '
        '
        '
        Me.group_Action.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.group_Action.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.group_Action.TitleHotStyle.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.group_Action.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.group_Action.TitleStyle.BackColor = System.Drawing.Color.White
        Me.group_Action.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.group_Action.TitleStyle.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.group_Action.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        '
        'button_Reload
        '
        Me.button_Reload.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Reload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Reload.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Reload.HotFontUnderline = True
        Me.button_Reload.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Reload.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.button_Reload.Icon = CType(resources.GetObject("button_Reload.Icon"), System.Drawing.Icon)
        Me.button_Reload.ImageListSizeSelection = DevComponents.DotNetBar.eButtonImageListSelection.NotSet
        Me.button_Reload.ImagePaddingHorizontal = 8
        Me.button_Reload.Name = "button_Reload"
        Me.button_Reload.Text = "Reload"
        '
        'button_Close
        '
        Me.button_Close.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Close.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Close.HotFontUnderline = True
        Me.button_Close.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Close.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.button_Close.Icon = CType(resources.GetObject("button_Close.Icon"), System.Drawing.Icon)
        Me.button_Close.ImageListSizeSelection = DevComponents.DotNetBar.eButtonImageListSelection.NotSet
        Me.button_Close.ImagePaddingHorizontal = 8
        Me.button_Close.Name = "button_Close"
        Me.button_Close.Text = "Close"
        '
        'group_Selection
        '
        Me.group_Selection.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.group_Selection.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.group_Selection.BackStyle.BorderColor = System.Drawing.Color.White
        Me.group_Selection.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.group_Selection.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.group_Selection.BackStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.group_Selection.Cursor = System.Windows.Forms.Cursors.Default
        Me.group_Selection.Expanded = True
        Me.group_Selection.Name = "group_Selection"
        Me.group_Selection.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_SelectAll, Me.button_ClearAll})
        Me.group_Selection.Text = "Selection"
        '
        '
        '
        Me.group_Selection.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.group_Selection.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.group_Selection.TitleHotStyle.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.group_Selection.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.group_Selection.TitleStyle.BackColor = System.Drawing.Color.White
        Me.group_Selection.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.group_Selection.TitleStyle.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.group_Selection.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        '
        'button_SelectAll
        '
        Me.button_SelectAll.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_SelectAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_SelectAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_SelectAll.HotFontUnderline = True
        Me.button_SelectAll.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_SelectAll.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.button_SelectAll.Icon = CType(resources.GetObject("button_SelectAll.Icon"), System.Drawing.Icon)
        Me.button_SelectAll.ImageListSizeSelection = DevComponents.DotNetBar.eButtonImageListSelection.NotSet
        Me.button_SelectAll.ImagePaddingHorizontal = 8
        Me.button_SelectAll.Name = "button_SelectAll"
        Me.button_SelectAll.Text = "Select All"
        '
        'button_ClearAll
        '
        Me.button_ClearAll.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_ClearAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_ClearAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_ClearAll.HotFontUnderline = True
        Me.button_ClearAll.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_ClearAll.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.button_ClearAll.Icon = CType(resources.GetObject("button_ClearAll.Icon"), System.Drawing.Icon)
        Me.button_ClearAll.ImageListSizeSelection = DevComponents.DotNetBar.eButtonImageListSelection.NotSet
        Me.button_ClearAll.ImagePaddingHorizontal = 8
        Me.button_ClearAll.Name = "button_ClearAll"
        Me.button_ClearAll.Text = "Clear All"
        '
        'splitter_Main
        '
        Me.splitter_Main.Dock = System.Windows.Forms.DockStyle.Right
        Me.splitter_Main.Location = New System.Drawing.Point(405, 0)
        Me.splitter_Main.Name = "splitter_Main"
        Me.splitter_Main.Size = New System.Drawing.Size(3, 446)
        Me.splitter_Main.TabIndex = 19
        Me.splitter_Main.TabStop = False
        '
        'group_Parameters
        '
        Me.group_Parameters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Parameters.Controls.Add(Me.check_OpenRecOnReload)
        Me.group_Parameters.Controls.Add(Me.progress_Generation)
        Me.group_Parameters.Controls.Add(Me.progress_Recommedations)
        Me.group_Parameters.Location = New System.Drawing.Point(4, 4)
        Me.group_Parameters.Name = "group_Parameters"
        Me.group_Parameters.Size = New System.Drawing.Size(396, 92)
        Me.group_Parameters.TabIndex = 20
        Me.group_Parameters.TabStop = False
        Me.group_Parameters.Text = "Reload Parameters"
        '
        'check_OpenRecOnReload
        '
        Me.check_OpenRecOnReload.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.check_OpenRecOnReload.Checked = True
        Me.check_OpenRecOnReload.CheckState = System.Windows.Forms.CheckState.Checked
        Me.check_OpenRecOnReload.Location = New System.Drawing.Point(8, 28)
        Me.check_OpenRecOnReload.Name = "check_OpenRecOnReload"
        Me.check_OpenRecOnReload.Size = New System.Drawing.Size(380, 24)
        Me.check_OpenRecOnReload.TabIndex = 2
        Me.check_OpenRecOnReload.Text = "Open new recommendations on reload"
        '
        'progress_Generation
        '
        Me.progress_Generation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.progress_Generation.Location = New System.Drawing.Point(8, 76)
        Me.progress_Generation.Name = "progress_Generation"
        Me.progress_Generation.Size = New System.Drawing.Size(380, 12)
        Me.progress_Generation.TabIndex = 1
        '
        'progress_Recommedations
        '
        Me.progress_Recommedations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.progress_Recommedations.Location = New System.Drawing.Point(8, 60)
        Me.progress_Recommedations.Name = "progress_Recommedations"
        Me.progress_Recommedations.Size = New System.Drawing.Size(380, 12)
        Me.progress_Recommedations.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.group_Parameters)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 346)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(405, 100)
        Me.Panel1.TabIndex = 21
        '
        'tree_Reload
        '
        Me.tree_Reload.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.tree_Reload.BackgroundStyle.Class = "TreeBorderKey"
        Me.tree_Reload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tree_Reload.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.tree_Reload.ExpandWidth = 14
        Me.tree_Reload.HotTracking = True
        Me.tree_Reload.LicenseKey = "00000000-0000-0000-0000-000000000000"
        Me.tree_Reload.Location = New System.Drawing.Point(0, 0)
        Me.tree_Reload.Name = "tree_Reload"
        Me.tree_Reload.NodeStyle = Me.ElementStyle1
        Me.tree_Reload.PathSeparator = ";"
        Me.tree_Reload.Size = New System.Drawing.Size(405, 346)
        Me.tree_Reload.Styles.Add(Me.ElementStyle1)
        Me.tree_Reload.SuspendPaint = False
        Me.tree_Reload.TabIndex = 22
        Me.tree_Reload.Text = "AdvTree1"
        '
        'ElementStyle1
        '
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'frmReloadLabTestSoilMate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 446)
        Me.Controls.Add(Me.tree_Reload)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.splitter_Main)
        Me.Controls.Add(Me.ExplorerBar_Main)
        Me.Name = "frmReloadLabTestSoilMate"
        Me.ShowInTaskbar = False
        Me.Text = "Reload Lab Results"
        CType(Me.ExplorerBar_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_Parameters.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.tree_Reload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
