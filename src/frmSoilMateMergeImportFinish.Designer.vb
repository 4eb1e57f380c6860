<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSoilMateMergeImportFinish
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents ListView_New As System.Windows.Forms.ListView
    Friend WithEvents ListView_Updated As System.Windows.Forms.ListView
    Friend WithEvents ListView_Ignored As System.Windows.Forms.ListView
    Friend WithEvents Header_NewEntity As System.Windows.Forms.ColumnHeader
    Friend WithEvents Header_UpdatedEntity As System.Windows.Forms.ColumnHeader
    Friend WithEvents Header_IgnoredEntity As System.Windows.Forms.ColumnHeader
    Friend WithEvents Header_NewImportName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Header_NewDBName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Header_UpdatedImportedName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Header_UpdatedDBName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Header_IgnoredImportedName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Header_IgnoredDBName As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl
    Friend WithEvents tab_NewItems As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tab_UpdatedItems As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tab_IgnoredItems As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdImport = New System.Windows.Forms.Button
        Me.ListView_New = New System.Windows.Forms.ListView
        Me.Header_NewEntity = New System.Windows.Forms.ColumnHeader
        Me.Header_NewImportName = New System.Windows.Forms.ColumnHeader
        Me.Header_NewDBName = New System.Windows.Forms.ColumnHeader
        Me.ListView_Updated = New System.Windows.Forms.ListView
        Me.Header_UpdatedEntity = New System.Windows.Forms.ColumnHeader
        Me.Header_UpdatedImportedName = New System.Windows.Forms.ColumnHeader
        Me.Header_UpdatedDBName = New System.Windows.Forms.ColumnHeader
        Me.ListView_Ignored = New System.Windows.Forms.ListView
        Me.Header_IgnoredEntity = New System.Windows.Forms.ColumnHeader
        Me.Header_IgnoredImportedName = New System.Windows.Forms.ColumnHeader
        Me.Header_IgnoredDBName = New System.Windows.Forms.ColumnHeader
        Me.TabControl_Main = New DevComponents.DotNetBar.TabControl
        Me.tab_NewItems = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.tab_UpdatedItems = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.tab_IgnoredItems = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Main.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdImport
        '
        Me.cmdImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdImport.Location = New System.Drawing.Point(536, 16)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.TabIndex = 1
        Me.cmdImport.Text = "Import"
        '
        'ListView_New
        '
        Me.ListView_New.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Header_NewEntity, Me.Header_NewImportName, Me.Header_NewDBName})
        Me.ListView_New.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_New.Location = New System.Drawing.Point(1, 1)
        Me.ListView_New.Name = "ListView_New"
        Me.ListView_New.Size = New System.Drawing.Size(518, 429)
        Me.ListView_New.TabIndex = 0
        '
        'Header_NewEntity
        '
        Me.Header_NewEntity.Text = "Entity"
        Me.Header_NewEntity.Width = 120
        '
        'Header_NewImportName
        '
        Me.Header_NewImportName.Text = "Import Name"
        Me.Header_NewImportName.Width = 180
        '
        'Header_NewDBName
        '
        Me.Header_NewDBName.Text = "Database Name"
        Me.Header_NewDBName.Width = 180
        '
        'ListView_Updated
        '
        Me.ListView_Updated.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Header_UpdatedEntity, Me.Header_UpdatedImportedName, Me.Header_UpdatedDBName})
        Me.ListView_Updated.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_Updated.Location = New System.Drawing.Point(1, 1)
        Me.ListView_Updated.Name = "ListView_Updated"
        Me.ListView_Updated.Size = New System.Drawing.Size(518, 429)
        Me.ListView_Updated.TabIndex = 0
        '
        'Header_UpdatedEntity
        '
        Me.Header_UpdatedEntity.Text = "Entity"
        Me.Header_UpdatedEntity.Width = 120
        '
        'Header_UpdatedImportedName
        '
        Me.Header_UpdatedImportedName.Text = "Import Name"
        Me.Header_UpdatedImportedName.Width = 180
        '
        'Header_UpdatedDBName
        '
        Me.Header_UpdatedDBName.Text = "Database Name"
        Me.Header_UpdatedDBName.Width = 180
        '
        'ListView_Ignored
        '
        Me.ListView_Ignored.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Header_IgnoredEntity, Me.Header_IgnoredImportedName, Me.Header_IgnoredDBName})
        Me.ListView_Ignored.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_Ignored.Location = New System.Drawing.Point(1, 1)
        Me.ListView_Ignored.Name = "ListView_Ignored"
        Me.ListView_Ignored.Size = New System.Drawing.Size(518, 429)
        Me.ListView_Ignored.TabIndex = 0
        '
        'Header_IgnoredEntity
        '
        Me.Header_IgnoredEntity.Text = "Entity"
        Me.Header_IgnoredEntity.Width = 120
        '
        'Header_IgnoredImportedName
        '
        Me.Header_IgnoredImportedName.Text = "Imported Name"
        Me.Header_IgnoredImportedName.Width = 180
        '
        'Header_IgnoredDBName
        '
        Me.Header_IgnoredDBName.Text = "Database Name"
        Me.Header_IgnoredDBName.Width = 180
        '
        'TabControl_Main
        '
        Me.TabControl_Main.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.TabControl_Main.CanReorderTabs = False
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel3)
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 0
        Me.TabControl_Main.Size = New System.Drawing.Size(520, 456)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_Main.TabIndex = 6
        Me.TabControl_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Main.Tabs.Add(Me.tab_NewItems)
        Me.TabControl_Main.Tabs.Add(Me.tab_UpdatedItems)
        Me.TabControl_Main.Tabs.Add(Me.tab_IgnoredItems)
        '
        'tab_NewItems
        '
        Me.tab_NewItems.AttachedControl = Me.TabControlPanel1
        Me.tab_NewItems.Name = "tab_NewItems"
        Me.tab_NewItems.Text = "New Items"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.ListView_New)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.DockPadding.All = 1
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Size = New System.Drawing.Size(520, 431)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.tab_NewItems
        '
        'tab_UpdatedItems
        '
        Me.tab_UpdatedItems.AttachedControl = Me.TabControlPanel2
        Me.tab_UpdatedItems.Name = "tab_UpdatedItems"
        Me.tab_UpdatedItems.Text = "Updated Items"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.ListView_Updated)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.DockPadding.All = 1
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Size = New System.Drawing.Size(520, 431)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.tab_UpdatedItems
        '
        'tab_IgnoredItems
        '
        Me.tab_IgnoredItems.AttachedControl = Me.TabControlPanel3
        Me.tab_IgnoredItems.Name = "tab_IgnoredItems"
        Me.tab_IgnoredItems.Text = "Ignored Items"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.ListView_Ignored)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.DockPadding.All = 1
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Size = New System.Drawing.Size(520, 431)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabIndex = 3
        Me.TabControlPanel3.TabItem = Me.tab_IgnoredItems
        '
        'frmSoilMateMergeImportFinish
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(616, 454)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.cmdImport)
        Me.MinimumSize = New System.Drawing.Size(600, 480)
        Me.Name = "frmSoilMateMergeImportFinish"
        Me.ShowInTaskbar = False
        Me.Text = "SoilMate Database Merging Import Selection Finalisation"
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Main.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
