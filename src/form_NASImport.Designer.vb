<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_NASImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_NASImport))
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.wizard_Import = New DevComponents.DotNetBar.Wizard()
        Me.wpage_SelectImport = New DevComponents.DotNetBar.WizardPage()
        Me.progress_Status = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.button_ClearAll = New System.Windows.Forms.Button()
        Me.button_SelectAll = New System.Windows.Forms.Button()
        Me.tree_Import = New DevComponents.AdvTree.AdvTree()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.wpage_SelectGrowingSeason = New DevComponents.DotNetBar.WizardPage()
        Me.grid_AssociateGrowingSeason = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.wizard_Import.SuspendLayout()
        Me.wpage_SelectImport.SuspendLayout()
        CType(Me.tree_Import, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpage_SelectGrowingSeason.SuspendLayout()
        CType(Me.grid_AssociateGrowingSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'cmdImport
        '
        Me.cmdImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdImport.Location = New System.Drawing.Point(509, 58)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(75, 23)
        Me.cmdImport.TabIndex = 7
        Me.cmdImport.Text = "Import"
        '
        'wizard_Import
        '
        Me.wizard_Import.Cursor = System.Windows.Forms.Cursors.Default
        Me.wizard_Import.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wizard_Import.FinishButtonTabIndex = 3
        '
        '
        '
        Me.wizard_Import.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Import.FooterStyle.BackColorGradientAngle = 90
        Me.wizard_Import.FooterStyle.BorderBottomWidth = 1
        Me.wizard_Import.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Import.FooterStyle.BorderLeftWidth = 1
        Me.wizard_Import.FooterStyle.BorderRightWidth = 1
        Me.wizard_Import.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.wizard_Import.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.wizard_Import.FooterStyle.BorderTopWidth = 1
        Me.wizard_Import.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Import.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.wizard_Import.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wizard_Import.HeaderImage = CType(resources.GetObject("wizard_Import.HeaderImage"), System.Drawing.Image)
        Me.wizard_Import.HeaderImageSize = New System.Drawing.Size(32, 32)
        '
        '
        '
        Me.wizard_Import.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.wizard_Import.HeaderStyle.BackColorGradientAngle = 90
        Me.wizard_Import.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.wizard_Import.HeaderStyle.BorderBottomWidth = 1
        Me.wizard_Import.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Import.HeaderStyle.BorderLeftWidth = 1
        Me.wizard_Import.HeaderStyle.BorderRightWidth = 1
        Me.wizard_Import.HeaderStyle.BorderTopWidth = 1
        Me.wizard_Import.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Import.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.wizard_Import.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.wizard_Import.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Import.Name = "wizard_Import"
        Me.wizard_Import.Size = New System.Drawing.Size(764, 482)
        Me.wizard_Import.TabIndex = 0
        Me.wizard_Import.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.wpage_SelectImport, Me.wpage_SelectGrowingSeason})
        '
        'wpage_SelectImport
        '
        Me.wpage_SelectImport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectImport.AntiAlias = False
        Me.wpage_SelectImport.Controls.Add(Me.progress_Status)
        Me.wpage_SelectImport.Controls.Add(Me.button_ClearAll)
        Me.wpage_SelectImport.Controls.Add(Me.button_SelectAll)
        Me.wpage_SelectImport.Controls.Add(Me.tree_Import)
        Me.wpage_SelectImport.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectImport.Name = "wpage_SelectImport"
        Me.wpage_SelectImport.PageDescription = "Select the Farms/Paddocks for lab tests you would like to import"
        Me.wpage_SelectImport.PageTitle = "Welcome to the NAS Import Wizard"
        Me.wpage_SelectImport.Size = New System.Drawing.Size(750, 352)
        Me.wpage_SelectImport.TabIndex = 7
        '
        'progress_Status
        '
        Me.progress_Status.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.progress_Status.Location = New System.Drawing.Point(5, 337)
        Me.progress_Status.Name = "progress_Status"
        Me.progress_Status.Size = New System.Drawing.Size(659, 15)
        Me.progress_Status.TabIndex = 12
        Me.progress_Status.Text = "ProgressBarX1"
        '
        'button_ClearAll
        '
        Me.button_ClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_ClearAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_ClearAll.Location = New System.Drawing.Point(670, 32)
        Me.button_ClearAll.Name = "button_ClearAll"
        Me.button_ClearAll.Size = New System.Drawing.Size(75, 23)
        Me.button_ClearAll.TabIndex = 11
        Me.button_ClearAll.Text = "Clear All"
        '
        'button_SelectAll
        '
        Me.button_SelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_SelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_SelectAll.Location = New System.Drawing.Point(670, 0)
        Me.button_SelectAll.Name = "button_SelectAll"
        Me.button_SelectAll.Size = New System.Drawing.Size(75, 23)
        Me.button_SelectAll.TabIndex = 10
        Me.button_SelectAll.Text = "Select All"
        '
        'tree_Import
        '
        Me.tree_Import.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tree_Import.AllowDrop = True
        Me.tree_Import.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tree_Import.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.tree_Import.BackgroundStyle.Class = "TreeBorderKey"
        Me.tree_Import.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.tree_Import.ExpandWidth = 14
        Me.tree_Import.GridColumnLines = False
        Me.tree_Import.HotTracking = True
        Me.tree_Import.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.tree_Import.Location = New System.Drawing.Point(5, 0)
        Me.tree_Import.Name = "tree_Import"
        Me.tree_Import.NodeStyle = Me.ElementStyle1
        Me.tree_Import.PathSeparator = ";"
        Me.tree_Import.Size = New System.Drawing.Size(659, 331)
        Me.tree_Import.Styles.Add(Me.ElementStyle1)
        Me.tree_Import.TabIndex = 9
        '
        'ElementStyle1
        '
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'wpage_SelectGrowingSeason
        '
        Me.wpage_SelectGrowingSeason.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectGrowingSeason.AntiAlias = False
        Me.wpage_SelectGrowingSeason.Controls.Add(Me.grid_AssociateGrowingSeason)
        Me.wpage_SelectGrowingSeason.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectGrowingSeason.Name = "wpage_SelectGrowingSeason"
        Me.wpage_SelectGrowingSeason.PageDescription = "Associate growing season to the selected lab tests that will be imported"
        Me.wpage_SelectGrowingSeason.PageTitle = "Welcome to the NAS Import Wizard"
        Me.wpage_SelectGrowingSeason.Size = New System.Drawing.Size(750, 352)
        Me.wpage_SelectGrowingSeason.TabIndex = 8
        '
        'grid_AssociateGrowingSeason
        '
        Me.grid_AssociateGrowingSeason.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_AssociateGrowingSeason.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_AssociateGrowingSeason.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_AssociateGrowingSeason.ColumnInfo = resources.GetString("grid_AssociateGrowingSeason.ColumnInfo")
        Me.grid_AssociateGrowingSeason.Location = New System.Drawing.Point(5, 0)
        Me.grid_AssociateGrowingSeason.Name = "grid_AssociateGrowingSeason"
        Me.grid_AssociateGrowingSeason.Rows.DefaultSize = 17
        Me.grid_AssociateGrowingSeason.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grid_AssociateGrowingSeason.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.grid_AssociateGrowingSeason.ShowSort = False
        Me.grid_AssociateGrowingSeason.Size = New System.Drawing.Size(740, 352)
        Me.grid_AssociateGrowingSeason.TabIndex = 0
        '
        'form_NASImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 482)
        Me.Controls.Add(Me.wizard_Import)
        Me.Name = "form_NASImport"
        Me.ShowInTaskbar = False
        Me.Text = "NAS Import"
        Me.wizard_Import.ResumeLayout(False)
        Me.wpage_SelectImport.ResumeLayout(False)
        CType(Me.tree_Import, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpage_SelectGrowingSeason.ResumeLayout(False)
        CType(Me.grid_AssociateGrowingSeason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents wizard_Import As DevComponents.DotNetBar.Wizard
    Friend WithEvents wpage_SelectImport As DevComponents.DotNetBar.WizardPage
    Friend WithEvents progress_Status As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents button_ClearAll As System.Windows.Forms.Button
    Friend WithEvents button_SelectAll As System.Windows.Forms.Button
    Friend WithEvents tree_Import As DevComponents.AdvTree.AdvTree
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents wpage_SelectGrowingSeason As DevComponents.DotNetBar.WizardPage
    Friend WithEvents grid_AssociateGrowingSeason As C1.Win.C1FlexGrid.C1FlexGrid
End Class
