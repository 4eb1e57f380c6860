<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListFertilizerLastUsed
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
    Friend WithEvents lvwExplorer As System.Windows.Forms.ListView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmListFertilizerLastUsed))
        Me.lvwExplorer = New System.Windows.Forms.ListView()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.pnlControl = New System.Windows.Forms.Panel()
        Me.cmdFavourites = New System.Windows.Forms.Button()
        Me.chkFavourites = New System.Windows.Forms.CheckBox()
        Me.lvwProducts = New System.Windows.Forms.ListView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.ContextMenuBar1 = New DevComponents.DotNetBar.ContextMenuBar()
        Me.contextMenu_Action = New DevComponents.DotNetBar.ButtonItem()
        Me.menu_Select = New DevComponents.DotNetBar.ButtonItem()
        Me.menu_Favourites = New DevComponents.DotNetBar.ButtonItem()
        Me.pnlControl.SuspendLayout()
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvwExplorer
        '
        Me.ContextMenuBar1.SetContextMenuEx(Me.lvwExplorer, Me.contextMenu_Action)
        Me.lvwExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwExplorer.FullRowSelect = True
        Me.lvwExplorer.Location = New System.Drawing.Point(0, 0)
        Me.lvwExplorer.MultiSelect = False
        Me.lvwExplorer.Name = "lvwExplorer"
        Me.lvwExplorer.Size = New System.Drawing.Size(772, 322)
        Me.lvwExplorer.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(8, 48)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(8, 16)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 15
        Me.cmdOK.Text = "&OK"
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.cmdFavourites)
        Me.pnlControl.Controls.Add(Me.chkFavourites)
        Me.pnlControl.Controls.Add(Me.cmdOK)
        Me.pnlControl.Controls.Add(Me.cmdCancel)
        Me.pnlControl.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlControl.Location = New System.Drawing.Point(684, 0)
        Me.pnlControl.Name = "pnlControl"
        Me.pnlControl.Size = New System.Drawing.Size(88, 322)
        Me.pnlControl.TabIndex = 17
        '
        'cmdFavourites
        '
        Me.cmdFavourites.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFavourites.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFavourites.Location = New System.Drawing.Point(4, 174)
        Me.cmdFavourites.Name = "cmdFavourites"
        Me.cmdFavourites.TabIndex = 18
        Me.cmdFavourites.Text = "Favourites"
        '
        'chkFavourites
        '
        Me.chkFavourites.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFavourites.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFavourites.Location = New System.Drawing.Point(4, 126)
        Me.chkFavourites.Name = "chkFavourites"
        Me.chkFavourites.Size = New System.Drawing.Size(80, 32)
        Me.chkFavourites.TabIndex = 17
        Me.chkFavourites.Text = "Favourites Only"
        '
        'lvwProducts
        '
        Me.lvwProducts.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lvwProducts.FullRowSelect = True
        Me.lvwProducts.Location = New System.Drawing.Point(0, 218)
        Me.lvwProducts.MultiSelect = False
        Me.lvwProducts.Name = "lvwProducts"
        Me.lvwProducts.Size = New System.Drawing.Size(684, 104)
        Me.lvwProducts.TabIndex = 18
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 215)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(684, 3)
        Me.Splitter1.TabIndex = 19
        Me.Splitter1.TabStop = False
        '
        'ContextMenuBar1
        '
        Me.ContextMenuBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.contextMenu_Action})
        Me.ContextMenuBar1.Location = New System.Drawing.Point(0, 0)
        Me.ContextMenuBar1.Name = "ContextMenuBar1"
        Me.ContextMenuBar1.Size = New System.Drawing.Size(150, 25)
        Me.ContextMenuBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ContextMenuBar1.TabIndex = 26
        Me.ContextMenuBar1.TabStop = False
        '
        'contextMenu_Action
        '
        Me.contextMenu_Action.AutoExpandOnClick = True
        Me.contextMenu_Action.GlobalName = "contextMenu_Action"
        Me.contextMenu_Action.Name = "contextMenu_Action"
        Me.contextMenu_Action.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menu_Select, Me.menu_Favourites})
        Me.contextMenu_Action.Text = "Action"
        Me.contextMenu_Action.Visible = False
        '
        'menu_Select
        '
        Me.menu_Select.Icon = CType(resources.GetObject("menu_Select.Icon"), System.Drawing.Icon)
        Me.menu_Select.Name = "menu_Select"
        Me.menu_Select.Text = "Select"
        '
        'menu_Favourites
        '
        Me.menu_Favourites.Icon = CType(resources.GetObject("menu_Favourites.Icon"), System.Drawing.Icon)
        Me.menu_Favourites.Name = "menu_Favourites"
        Me.menu_Favourites.Text = "Favourites"
        '
        'frmListFertilizerLastUsed
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(772, 322)
        Me.Controls.Add(Me.ContextMenuBar1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.lvwProducts)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.lvwExplorer)
        Me.Name = "frmListFertilizerLastUsed"
        Me.ShowInTaskbar = False
        Me.Text = "Last Recommended Fertilizers"
        Me.pnlControl.ResumeLayout(False)
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents lvwProducts As System.Windows.Forms.ListView
    Friend WithEvents cmdFavourites As System.Windows.Forms.Button
    Friend WithEvents chkFavourites As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuBar1 As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents contextMenu_Action As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Select As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Favourites As DevComponents.DotNetBar.ButtonItem
End Class
