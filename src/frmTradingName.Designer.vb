<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTradingName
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
        Me.spcTopBottom = New System.Windows.Forms.SplitContainer
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.btnAddGS = New DevComponents.DotNetBar.ButtonItem
        Me.btnAddContact = New DevComponents.DotNetBar.ButtonItem
        Me.btnAddOthProd = New DevComponents.DotNetBar.ButtonItem
        Me.btnChgAdvStat = New DevComponents.DotNetBar.ButtonItem
        Me.btnAddTN = New DevComponents.DotNetBar.ButtonItem
        Me.btnAddFarm = New DevComponents.DotNetBar.ButtonItem
        Me.btnAddPaddock = New DevComponents.DotNetBar.ButtonItem
        Me.lblFilterText = New DevComponents.DotNetBar.LabelItem
        Me.biClose = New DevComponents.DotNetBar.ButtonItem
        Me.spcMain1 = New System.Windows.Forms.SplitContainer
        Me.pnlTreeView = New System.Windows.Forms.Panel
        Me.navigation_Tree = New DevComponents.DotNetBar.NavigationPane
        Me.cboTreeFilter = New System.Windows.Forms.ComboBox
        Me.contextMenu_Bar = New DevComponents.DotNetBar.ContextMenuBar
        Me.contextMenu_TreeAction = New DevComponents.DotNetBar.ButtonItem
        Me.contextMenu_ListAction = New DevComponents.DotNetBar.ButtonItem
        Me.list_Explorer = New System.Windows.Forms.ListView
        Me.spcTopBottom.Panel1.SuspendLayout()
        Me.spcTopBottom.Panel2.SuspendLayout()
        Me.spcTopBottom.SuspendLayout()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcMain1.Panel1.SuspendLayout()
        Me.spcMain1.Panel2.SuspendLayout()
        Me.spcMain1.SuspendLayout()
        Me.pnlTreeView.SuspendLayout()
        CType(Me.contextMenu_Bar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spcTopBottom
        '
        Me.spcTopBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcTopBottom.IsSplitterFixed = True
        Me.spcTopBottom.Location = New System.Drawing.Point(0, 0)
        Me.spcTopBottom.Name = "spcTopBottom"
        Me.spcTopBottom.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcTopBottom.Panel1
        '
        Me.spcTopBottom.Panel1.Controls.Add(Me.Bar1)
        Me.spcTopBottom.Panel1MinSize = 15
        '
        'spcTopBottom.Panel2
        '
        Me.spcTopBottom.Panel2.Controls.Add(Me.spcMain1)
        Me.spcTopBottom.Size = New System.Drawing.Size(1086, 609)
        Me.spcTopBottom.SplitterDistance = 33
        Me.spcTopBottom.TabIndex = 0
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
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnAddGS, Me.btnAddContact, Me.btnAddOthProd, Me.btnChgAdvStat, Me.btnAddTN, Me.btnAddFarm, Me.btnAddPaddock, Me.lblFilterText, Me.biClose})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.PaddingLeft = 15
        Me.Bar1.RoundCorners = False
        Me.Bar1.Size = New System.Drawing.Size(1086, 31)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabIndex = 2
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        Me.Bar1.WrapItemsDock = True
        '
        'btnAddGS
        '
        Me.btnAddGS.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAddGS.Image = Global.SoilMate.My.Resources.Resources.calendar16
        Me.btnAddGS.Name = "btnAddGS"
        Me.btnAddGS.Text = "Add Growing Season"
        '
        'btnAddContact
        '
        Me.btnAddContact.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAddContact.Image = Global.SoilMate.My.Resources.Resources.addressbook16
        Me.btnAddContact.Name = "btnAddContact"
        Me.btnAddContact.Text = "Add Contact"
        '
        'btnAddOthProd
        '
        Me.btnAddOthProd.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAddOthProd.Image = Global.SoilMate.My.Resources.Resources.clipboardlist16
        Me.btnAddOthProd.Name = "btnAddOthProd"
        Me.btnAddOthProd.Text = "Add Other Products"
        '
        'btnChgAdvStat
        '
        Me.btnChgAdvStat.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnChgAdvStat.Image = Global.SoilMate.My.Resources.Resources.lock16
        Me.btnChgAdvStat.Name = "btnChgAdvStat"
        Me.btnChgAdvStat.Text = "Change Adviser Status"
        '
        'btnAddTN
        '
        Me.btnAddTN.BeginGroup = True
        Me.btnAddTN.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAddTN.Image = Global.SoilMate.My.Resources.Resources.farm1
        Me.btnAddTN.Name = "btnAddTN"
        Me.btnAddTN.Text = "Add Trading Name"
        '
        'btnAddFarm
        '
        Me.btnAddFarm.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAddFarm.Image = Global.SoilMate.My.Resources.Resources.Farm
        Me.btnAddFarm.Name = "btnAddFarm"
        Me.btnAddFarm.Text = "Add Farm"
        '
        'btnAddPaddock
        '
        Me.btnAddPaddock.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAddPaddock.Image = Global.SoilMate.My.Resources.Resources.Paddock
        Me.btnAddPaddock.Name = "btnAddPaddock"
        Me.btnAddPaddock.Text = "Add Paddock"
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
        Me.biClose.Image = Global.SoilMate.My.Resources.Resources.cancel_icon
        Me.biClose.Name = "biClose"
        Me.biClose.Text = "Close Window"
        Me.biClose.Tooltip = "Close PO List window"
        '
        'spcMain1
        '
        Me.spcMain1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcMain1.Location = New System.Drawing.Point(0, 0)
        Me.spcMain1.Name = "spcMain1"
        '
        'spcMain1.Panel1
        '
        Me.spcMain1.Panel1.Controls.Add(Me.pnlTreeView)
        '
        'spcMain1.Panel2
        '
        Me.spcMain1.Panel2.Controls.Add(Me.contextMenu_Bar)
        Me.spcMain1.Panel2.Controls.Add(Me.list_Explorer)
        Me.spcMain1.Size = New System.Drawing.Size(1086, 572)
        Me.spcMain1.SplitterDistance = 362
        Me.spcMain1.TabIndex = 0
        '
        'pnlTreeView
        '
        Me.pnlTreeView.Controls.Add(Me.navigation_Tree)
        Me.pnlTreeView.Controls.Add(Me.cboTreeFilter)
        Me.pnlTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTreeView.Location = New System.Drawing.Point(0, 0)
        Me.pnlTreeView.Name = "pnlTreeView"
        Me.pnlTreeView.Size = New System.Drawing.Size(362, 572)
        Me.pnlTreeView.TabIndex = 49
        '
        'navigation_Tree
        '
        Me.navigation_Tree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.navigation_Tree.ConfigureAddRemoveVisible = False
        Me.navigation_Tree.ConfigureShowHideVisible = False
        Me.navigation_Tree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.navigation_Tree.ItemPaddingBottom = 2
        Me.navigation_Tree.ItemPaddingTop = 2
        Me.navigation_Tree.Location = New System.Drawing.Point(0, 0)
        Me.navigation_Tree.Name = "navigation_Tree"
        Me.navigation_Tree.NavigationBarHeight = 38
        Me.navigation_Tree.Padding = New System.Windows.Forms.Padding(1)
        Me.navigation_Tree.Size = New System.Drawing.Size(362, 572)
        Me.navigation_Tree.TabIndex = 14
        '
        '
        '
        Me.navigation_Tree.TitlePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.navigation_Tree.TitlePanel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.navigation_Tree.TitlePanel.Location = New System.Drawing.Point(1, 1)
        Me.navigation_Tree.TitlePanel.Name = "panelEx1"
        Me.navigation_Tree.TitlePanel.Size = New System.Drawing.Size(358, 24)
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
        Me.navigation_Tree.TitlePanel.Text = " "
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
        'contextMenu_Bar
        '
        Me.contextMenu_Bar.CanCustomize = False
        Me.contextMenu_Bar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.contextMenu_TreeAction, Me.contextMenu_ListAction})
        Me.contextMenu_Bar.Location = New System.Drawing.Point(80, 67)
        Me.contextMenu_Bar.Name = "contextMenu_Bar"
        Me.contextMenu_Bar.Size = New System.Drawing.Size(150, 47)
        Me.contextMenu_Bar.Stretch = True
        Me.contextMenu_Bar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.contextMenu_Bar.TabIndex = 54
        Me.contextMenu_Bar.TabStop = False
        '
        'contextMenu_TreeAction
        '
        Me.contextMenu_TreeAction.AutoExpandOnClick = True
        Me.contextMenu_TreeAction.CanCustomize = False
        Me.contextMenu_TreeAction.GlobalName = "contextMenu_Action"
        Me.contextMenu_TreeAction.Name = "contextMenu_TreeAction"
        Me.contextMenu_TreeAction.Text = "contextMenu_TreeAction"
        Me.contextMenu_TreeAction.Visible = False
        '
        'contextMenu_ListAction
        '
        Me.contextMenu_ListAction.AutoExpandOnClick = True
        Me.contextMenu_ListAction.CanCustomize = False
        Me.contextMenu_ListAction.Name = "contextMenu_ListAction"
        Me.contextMenu_ListAction.Text = "contextMenu_ListAction"
        '
        'list_Explorer
        '
        Me.list_Explorer.AllowColumnReorder = True
        Me.list_Explorer.AllowDrop = True
        Me.list_Explorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.list_Explorer.Location = New System.Drawing.Point(0, 0)
        Me.list_Explorer.Name = "list_Explorer"
        Me.list_Explorer.Size = New System.Drawing.Size(720, 572)
        Me.list_Explorer.TabIndex = 53
        Me.list_Explorer.UseCompatibleStateImageBehavior = False
        '
        'frmTradingName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1086, 609)
        Me.Controls.Add(Me.spcTopBottom)
        Me.Name = "frmTradingName"
        Me.Text = "Trading Names"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.spcTopBottom.Panel1.ResumeLayout(False)
        Me.spcTopBottom.Panel2.ResumeLayout(False)
        Me.spcTopBottom.ResumeLayout(False)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMain1.Panel1.ResumeLayout(False)
        Me.spcMain1.Panel2.ResumeLayout(False)
        Me.spcMain1.ResumeLayout(False)
        Me.pnlTreeView.ResumeLayout(False)
        CType(Me.contextMenu_Bar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spcTopBottom As System.Windows.Forms.SplitContainer
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents btnAddTN As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lblFilterText As DevComponents.DotNetBar.LabelItem
    Friend WithEvents biClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents spcMain1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlTreeView As System.Windows.Forms.Panel
    Friend WithEvents navigation_Tree As DevComponents.DotNetBar.NavigationPane
    Friend WithEvents cboTreeFilter As System.Windows.Forms.ComboBox
    Friend WithEvents list_Explorer As System.Windows.Forms.ListView
    Friend WithEvents contextMenu_Bar As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents contextMenu_TreeAction As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents contextMenu_ListAction As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnAddFarm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnAddPaddock As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnAddGS As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnAddContact As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnAddOthProd As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnChgAdvStat As DevComponents.DotNetBar.ButtonItem
End Class
