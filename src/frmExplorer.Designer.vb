Partial Class frmExplorer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents splExplorer As System.Windows.Forms.Splitter
    Friend WithEvents fltExplorer As ctlListFilter
    Friend WithEvents pnlTreeView As System.Windows.Forms.Panel
    Friend WithEvents cboTreeFilter As System.Windows.Forms.ComboBox
    Friend WithEvents dotnetbar_ActionMenu As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents barLeftDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barRightDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barTopDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barBottomDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents navigation_Tree As DevComponents.DotNetBar.NavigationPane
    Friend WithEvents DockSite1 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite2 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite3 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite4 As DevComponents.DotNetBar.DockSite
    Friend WithEvents StatusBar As DevComponents.DotNetBar.Bar
    Friend WithEvents contextMenu_TreeAction As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents contextMenu_ListAction As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents list_Explorer As System.Windows.Forms.ListView
    Friend WithEvents label_ExplorerStatus As DevComponents.DotNetBar.LabelItem
    Friend WithEvents contextMenu_Bar As DevComponents.DotNetBar.ContextMenuBar
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.splExplorer = New System.Windows.Forms.Splitter()
        Me.list_Explorer = New System.Windows.Forms.ListView()
        Me.pnlTreeView = New System.Windows.Forms.Panel()
        Me.cboTreeFilter = New System.Windows.Forms.ComboBox()
        Me.navigation_Tree = New DevComponents.DotNetBar.NavigationPane()
        Me.dotnetbar_ActionMenu = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.barBottomDockSite = New DevComponents.DotNetBar.DockSite()
        Me.barLeftDockSite = New DevComponents.DotNetBar.DockSite()
        Me.barRightDockSite = New DevComponents.DotNetBar.DockSite()
        Me.DockSite4 = New DevComponents.DotNetBar.DockSite()
        Me.StatusBar = New DevComponents.DotNetBar.Bar()
        Me.label_ExplorerStatus = New DevComponents.DotNetBar.LabelItem()
        Me.DockSite1 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite2 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite3 = New DevComponents.DotNetBar.DockSite()
        Me.barTopDockSite = New DevComponents.DotNetBar.DockSite()
        Me.contextMenu_Bar = New DevComponents.DotNetBar.ContextMenuBar()
        Me.contextMenu_TreeAction = New DevComponents.DotNetBar.ButtonItem()
        Me.contextMenu_ListAction = New DevComponents.DotNetBar.ButtonItem()
        Me.fltExplorer = New SoilMate.ctlListFilter()
        Me.pnlTreeView.SuspendLayout()
        Me.DockSite4.SuspendLayout()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.contextMenu_Bar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splExplorer
        '
        Me.splExplorer.Location = New System.Drawing.Point(280, 0)
        Me.splExplorer.Name = "splExplorer"
        Me.splExplorer.Size = New System.Drawing.Size(3, 474)
        Me.splExplorer.TabIndex = 2
        Me.splExplorer.TabStop = False
        '
        'list_Explorer
        '
        Me.list_Explorer.AllowColumnReorder = True
        Me.list_Explorer.AllowDrop = True
        Me.list_Explorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.list_Explorer.Location = New System.Drawing.Point(283, 28)
        Me.list_Explorer.MultiSelect = False
        Me.list_Explorer.Name = "list_Explorer"
        Me.list_Explorer.Size = New System.Drawing.Size(617, 446)
        Me.list_Explorer.TabIndex = 10
        Me.list_Explorer.UseCompatibleStateImageBehavior = False
        '
        'pnlTreeView
        '
        Me.pnlTreeView.Controls.Add(Me.cboTreeFilter)
        Me.pnlTreeView.Controls.Add(Me.navigation_Tree)
        Me.pnlTreeView.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTreeView.Location = New System.Drawing.Point(0, 0)
        Me.pnlTreeView.Name = "pnlTreeView"
        Me.pnlTreeView.Size = New System.Drawing.Size(280, 474)
        Me.pnlTreeView.TabIndex = 12
        '
        'cboTreeFilter
        '
        Me.cboTreeFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTreeFilter.Location = New System.Drawing.Point(104, 80)
        Me.cboTreeFilter.Name = "cboTreeFilter"
        Me.cboTreeFilter.Size = New System.Drawing.Size(144, 21)
        Me.cboTreeFilter.TabIndex = 12
        Me.cboTreeFilter.Visible = False
        '
        'navigation_Tree
        '
        Me.navigation_Tree.ConfigureAddRemoveVisible = False
        Me.navigation_Tree.ConfigureShowHideVisible = False
        Me.navigation_Tree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.navigation_Tree.ItemPaddingBottom = 2
        Me.navigation_Tree.ItemPaddingTop = 2
        Me.navigation_Tree.Location = New System.Drawing.Point(0, 0)
        Me.navigation_Tree.Name = "navigation_Tree"
        Me.navigation_Tree.NavigationBarHeight = 38
        Me.navigation_Tree.Padding = New System.Windows.Forms.Padding(1)
        Me.navigation_Tree.Size = New System.Drawing.Size(280, 474)
        Me.navigation_Tree.TabIndex = 13
        '
        '
        '
        Me.navigation_Tree.TitlePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.navigation_Tree.TitlePanel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.navigation_Tree.TitlePanel.Location = New System.Drawing.Point(1, 1)
        Me.navigation_Tree.TitlePanel.Name = "panelEx1"
        Me.navigation_Tree.TitlePanel.Size = New System.Drawing.Size(278, 24)
        '
        '
        '
        Me.navigation_Tree.TitlePanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.navigation_Tree.TitlePanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.navigation_Tree.TitlePanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.navigation_Tree.TitlePanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.navigation_Tree.TitlePanel.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.navigation_Tree.TitlePanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.navigation_Tree.TitlePanel.Style.GradientAngle = 90
        Me.navigation_Tree.TitlePanel.Style.MarginLeft = 4
        Me.navigation_Tree.TitlePanel.TabIndex = 0
        Me.navigation_Tree.TitlePanel.Text = "Title"
        '
        'dotnetbar_ActionMenu
        '
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.dotnetbar_ActionMenu.BottomDockSite = Me.barBottomDockSite
        Me.dotnetbar_ActionMenu.DefinitionName = ""
        Me.dotnetbar_ActionMenu.LeftDockSite = Me.barLeftDockSite
        Me.dotnetbar_ActionMenu.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.dotnetbar_ActionMenu.ParentForm = Me
        Me.dotnetbar_ActionMenu.RightDockSite = Me.barRightDockSite
        Me.dotnetbar_ActionMenu.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.dotnetbar_ActionMenu.ToolbarBottomDockSite = Me.DockSite4
        Me.dotnetbar_ActionMenu.ToolbarLeftDockSite = Me.DockSite1
        Me.dotnetbar_ActionMenu.ToolbarRightDockSite = Me.DockSite2
        Me.dotnetbar_ActionMenu.ToolbarTopDockSite = Me.DockSite3
        Me.dotnetbar_ActionMenu.TopDockSite = Me.barTopDockSite
        '
        'barBottomDockSite
        '
        Me.barBottomDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barBottomDockSite.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barBottomDockSite.Location = New System.Drawing.Point(0, 474)
        Me.barBottomDockSite.Name = "barBottomDockSite"
        Me.barBottomDockSite.Size = New System.Drawing.Size(900, 0)
        Me.barBottomDockSite.TabIndex = 16
        Me.barBottomDockSite.TabStop = False
        '
        'barLeftDockSite
        '
        Me.barLeftDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barLeftDockSite.Dock = System.Windows.Forms.DockStyle.Left
        Me.barLeftDockSite.Location = New System.Drawing.Point(283, 28)
        Me.barLeftDockSite.Name = "barLeftDockSite"
        Me.barLeftDockSite.Size = New System.Drawing.Size(0, 446)
        Me.barLeftDockSite.TabIndex = 13
        Me.barLeftDockSite.TabStop = False
        '
        'barRightDockSite
        '
        Me.barRightDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barRightDockSite.Dock = System.Windows.Forms.DockStyle.Right
        Me.barRightDockSite.Location = New System.Drawing.Point(900, 28)
        Me.barRightDockSite.Name = "barRightDockSite"
        Me.barRightDockSite.Size = New System.Drawing.Size(0, 446)
        Me.barRightDockSite.TabIndex = 14
        Me.barRightDockSite.TabStop = False
        '
        'DockSite4
        '
        Me.DockSite4.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite4.Controls.Add(Me.StatusBar)
        Me.DockSite4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite4.Location = New System.Drawing.Point(0, 474)
        Me.DockSite4.Name = "DockSite4"
        Me.DockSite4.Size = New System.Drawing.Size(900, 20)
        Me.DockSite4.TabIndex = 20
        Me.DockSite4.TabStop = False
        '
        'StatusBar
        '
        Me.StatusBar.AccessibleDescription = "DotNetBar Bar (StatusBar)"
        Me.StatusBar.AccessibleName = "DotNetBar Bar"
        Me.StatusBar.AccessibleRole = System.Windows.Forms.AccessibleRole.StatusBar
        Me.StatusBar.DockSide = DevComponents.DotNetBar.eDockSide.Bottom
        Me.StatusBar.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.ResizeHandle
        Me.StatusBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.label_ExplorerStatus})
        Me.StatusBar.ItemSpacing = 2
        Me.StatusBar.Location = New System.Drawing.Point(0, 0)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(900, 19)
        Me.StatusBar.Stretch = True
        Me.StatusBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.StatusBar.TabIndex = 0
        Me.StatusBar.TabStop = False
        Me.StatusBar.Text = "Status"
        '
        'label_ExplorerStatus
        '
        Me.label_ExplorerStatus.Name = "label_ExplorerStatus"
        '
        'DockSite1
        '
        Me.DockSite1.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite1.Location = New System.Drawing.Point(0, 0)
        Me.DockSite1.Name = "DockSite1"
        Me.DockSite1.Size = New System.Drawing.Size(0, 474)
        Me.DockSite1.TabIndex = 17
        Me.DockSite1.TabStop = False
        '
        'DockSite2
        '
        Me.DockSite2.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite2.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite2.Location = New System.Drawing.Point(900, 0)
        Me.DockSite2.Name = "DockSite2"
        Me.DockSite2.Size = New System.Drawing.Size(0, 474)
        Me.DockSite2.TabIndex = 18
        Me.DockSite2.TabStop = False
        '
        'DockSite3
        '
        Me.DockSite3.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite3.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite3.Location = New System.Drawing.Point(0, 0)
        Me.DockSite3.Name = "DockSite3"
        Me.DockSite3.Size = New System.Drawing.Size(900, 0)
        Me.DockSite3.TabIndex = 19
        Me.DockSite3.TabStop = False
        '
        'barTopDockSite
        '
        Me.barTopDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barTopDockSite.Dock = System.Windows.Forms.DockStyle.Top
        Me.barTopDockSite.Location = New System.Drawing.Point(283, 28)
        Me.barTopDockSite.Name = "barTopDockSite"
        Me.barTopDockSite.Size = New System.Drawing.Size(617, 0)
        Me.barTopDockSite.TabIndex = 15
        Me.barTopDockSite.TabStop = False
        Me.barTopDockSite.Visible = False
        '
        'contextMenu_Bar
        '
        Me.contextMenu_Bar.CanCustomize = False
        Me.contextMenu_Bar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.contextMenu_TreeAction, Me.contextMenu_ListAction})
        Me.contextMenu_Bar.Location = New System.Drawing.Point(0, 0)
        Me.contextMenu_Bar.Name = "contextMenu_Bar"
        Me.contextMenu_Bar.Size = New System.Drawing.Size(150, 47)
        Me.contextMenu_Bar.Stretch = True
        Me.contextMenu_Bar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.contextMenu_Bar.TabIndex = 21
        Me.contextMenu_Bar.TabStop = False
        '
        'contextMenu_TreeAction
        '
        Me.contextMenu_TreeAction.AutoExpandOnClick = True
        Me.contextMenu_TreeAction.CanCustomize = False
        Me.contextMenu_TreeAction.GlobalName = "contextMenu_Action"
        Me.contextMenu_TreeAction.ImagePaddingHorizontal = 8
        Me.contextMenu_TreeAction.Name = "contextMenu_TreeAction"
        Me.contextMenu_TreeAction.Text = "contextMenu_TreeAction"
        Me.contextMenu_TreeAction.Visible = False
        '
        'contextMenu_ListAction
        '
        Me.contextMenu_ListAction.AutoExpandOnClick = True
        Me.contextMenu_ListAction.CanCustomize = False
        Me.contextMenu_ListAction.ImagePaddingHorizontal = 8
        Me.contextMenu_ListAction.Name = "contextMenu_ListAction"
        Me.contextMenu_ListAction.Text = "contextMenu_ListAction"
        '
        'fltExplorer
        '
        Me.fltExplorer.Dock = System.Windows.Forms.DockStyle.Top
        Me.fltExplorer.ExplorerListColumnCollection = Nothing
        Me.fltExplorer.Location = New System.Drawing.Point(283, 0)
        Me.fltExplorer.Name = "fltExplorer"
        Me.fltExplorer.ShowText = False
        Me.fltExplorer.Size = New System.Drawing.Size(617, 28)
        Me.fltExplorer.TabIndex = 9
        '
        'frmExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 494)
        Me.Controls.Add(Me.contextMenu_Bar)
        Me.Controls.Add(Me.barTopDockSite)
        Me.Controls.Add(Me.barLeftDockSite)
        Me.Controls.Add(Me.barRightDockSite)
        Me.Controls.Add(Me.list_Explorer)
        Me.Controls.Add(Me.fltExplorer)
        Me.Controls.Add(Me.splExplorer)
        Me.Controls.Add(Me.pnlTreeView)
        Me.Controls.Add(Me.barBottomDockSite)
        Me.Controls.Add(Me.DockSite1)
        Me.Controls.Add(Me.DockSite2)
        Me.Controls.Add(Me.DockSite3)
        Me.Controls.Add(Me.DockSite4)
        Me.Name = "frmExplorer"
        Me.ShowInTaskbar = False
        Me.pnlTreeView.ResumeLayout(False)
        Me.DockSite4.ResumeLayout(False)
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.contextMenu_Bar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
