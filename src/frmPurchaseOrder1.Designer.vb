<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchaseOrder1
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents btnXDelete As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXNewPO As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSOFOnly As DevComponents.DotNetBar.ButtonItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboLaboratory As System.Windows.Forms.ComboBox
    Friend WithEvents txtPurchaseOrderNo As System.Windows.Forms.TextBox
    Friend WithEvents lblPO As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grid_Samples As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnXSaveOrder As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXPrintSOF As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXAddBarcode As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXExit As DevComponents.DotNetBar.ButtonX

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchaseOrder))
        Me.error_Detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.btnXNewPO = New DevComponents.DotNetBar.ButtonX
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboLaboratory = New System.Windows.Forms.ComboBox
        Me.txtPurchaseOrderNo = New System.Windows.Forms.TextBox
        Me.lblPO = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnXDelete = New DevComponents.DotNetBar.ButtonX
        Me.btnXAddBarcode = New DevComponents.DotNetBar.ButtonX
        Me.grid_Samples = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnXExit = New DevComponents.DotNetBar.ButtonX
        Me.btnXPrintSOF = New DevComponents.DotNetBar.ButtonX
        Me.btnSOFOnly = New DevComponents.DotNetBar.ButtonItem
        Me.btnXSaveOrder = New DevComponents.DotNetBar.ButtonX
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblSummary = New System.Windows.Forms.Label
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grid_Samples, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox7.Controls.Add(Me.btnXNewPO)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.cboLaboratory)
        Me.GroupBox7.Controls.Add(Me.txtPurchaseOrderNo)
        Me.GroupBox7.Controls.Add(Me.lblPO)
        Me.GroupBox7.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(837, 130)
        Me.GroupBox7.TabIndex = 38
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Purchase Order Detail"
        '
        'btnXNewPO
        '
        Me.btnXNewPO.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXNewPO.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXNewPO.Image = My.Resources.Resources.add_icon
        Me.btnXNewPO.Location = New System.Drawing.Point(347, 34)
        Me.btnXNewPO.Name = "btnXNewPO"
        Me.btnXNewPO.Size = New System.Drawing.Size(32, 23)
        Me.btnXNewPO.Style = CType(7, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnXNewPO.TabIndex = 32
        Me.btnXNewPO.ThemeAware = True
        Me.btnXNewPO.Tooltip = "Add New PO"
        Me.btnXNewPO.Visible = False
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(13, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 20)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Laboratory"
        '
        'cboLaboratory
        '
        Me.cboLaboratory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLaboratory.ItemHeight = 13
        Me.cboLaboratory.Location = New System.Drawing.Point(122, 61)
        Me.cboLaboratory.Name = "cboLaboratory"
        Me.cboLaboratory.Size = New System.Drawing.Size(256, 21)
        Me.cboLaboratory.TabIndex = 28
        '
        'txtPurchaseOrderNo
        '
        Me.txtPurchaseOrderNo.Location = New System.Drawing.Point(122, 36)
        Me.txtPurchaseOrderNo.Name = "txtPurchaseOrderNo"
        Me.txtPurchaseOrderNo.Size = New System.Drawing.Size(218, 20)
        Me.txtPurchaseOrderNo.TabIndex = 27
        '
        'lblPO
        '
        Me.lblPO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPO.Location = New System.Drawing.Point(13, 36)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(104, 20)
        Me.lblPO.TabIndex = 30
        Me.lblPO.Text = "Purchase Order No."
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox5.Controls.Add(Me.btnXDelete)
        Me.GroupBox5.Controls.Add(Me.btnXAddBarcode)
        Me.GroupBox5.Controls.Add(Me.grid_Samples)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(15, 148)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(904, 505)
        Me.GroupBox5.TabIndex = 40
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Barcodes"
        '
        'btnXDelete
        '
        Me.btnXDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXDelete.Image = My.Resources.Resources.trash__delete__16x16
        Me.btnXDelete.Location = New System.Drawing.Point(747, 20)
        Me.btnXDelete.Name = "btnXDelete"
        Me.btnXDelete.Size = New System.Drawing.Size(149, 23)
        Me.btnXDelete.Style = CType(7, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnXDelete.TabIndex = 26
        Me.btnXDelete.Text = "Delete Selected"
        Me.btnXDelete.ThemeAware = True
        '
        'btnXAddBarcode
        '
        Me.btnXAddBarcode.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXAddBarcode.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXAddBarcode.Image = My.Resources.Resources.add_icon
        Me.btnXAddBarcode.Location = New System.Drawing.Point(591, 20)
        Me.btnXAddBarcode.Name = "btnXAddBarcode"
        Me.btnXAddBarcode.Size = New System.Drawing.Size(149, 23)
        Me.btnXAddBarcode.Style = CType(7, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnXAddBarcode.TabIndex = 25
        Me.btnXAddBarcode.Text = "Add Barcode"
        Me.btnXAddBarcode.ThemeAware = True
        '
        'grid_Samples
        '
        Me.grid_Samples.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_Samples.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_Samples.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_Samples.ColumnInfo = resources.GetString("grid_Samples.ColumnInfo")
        Me.grid_Samples.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grid_Samples.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_Samples.Location = New System.Drawing.Point(6, 49)
        Me.grid_Samples.Name = "grid_Samples"
        Me.grid_Samples.Rows.Count = 25
        Me.grid_Samples.Rows.DefaultSize = 17
        Me.grid_Samples.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grid_Samples.ShowCursor = True
        Me.grid_Samples.ShowSort = False
        Me.grid_Samples.Size = New System.Drawing.Size(892, 445)
        Me.grid_Samples.StyleInfo = resources.GetString("grid_Samples.StyleInfo")
        Me.grid_Samples.TabIndex = 24
        Me.grid_Samples.Tree.Column = 0
        Me.grid_Samples.Tree.Indent = 15
        Me.grid_Samples.Tree.LineColor = System.Drawing.Color.DarkGreen
        Me.grid_Samples.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Lines
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnXExit)
        Me.GroupBox6.Controls.Add(Me.btnXPrintSOF)
        Me.GroupBox6.Controls.Add(Me.btnXSaveOrder)
        Me.GroupBox6.Location = New System.Drawing.Point(858, 12)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(322, 130)
        Me.GroupBox6.TabIndex = 42
        Me.GroupBox6.TabStop = False
        '
        'btnXExit
        '
        Me.btnXExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXExit.BackColor = System.Drawing.Color.White
        Me.btnXExit.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnXExit.Image = My.Resources.Resources.exit_from_flvplayer4free
        Me.btnXExit.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXExit.ImageTextSpacing = 2
        Me.btnXExit.Location = New System.Drawing.Point(216, 21)
        Me.btnXExit.Name = "btnXExit"
        Me.btnXExit.Size = New System.Drawing.Size(93, 89)
        Me.btnXExit.Style = CType(7, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnXExit.TabIndex = 2
        Me.btnXExit.ThemeAware = True
        '
        'btnXPrintSOF
        '
        Me.btnXPrintSOF.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXPrintSOF.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnXPrintSOF.Image = My.Resources.Resources.print
        Me.btnXPrintSOF.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXPrintSOF.ImageTextSpacing = 2
        Me.btnXPrintSOF.Location = New System.Drawing.Point(113, 21)
        Me.btnXPrintSOF.Name = "btnXPrintSOF"
        Me.btnXPrintSOF.Size = New System.Drawing.Size(93, 89)
        Me.btnXPrintSOF.Style = CType(7, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnXPrintSOF.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSOFOnly})
        Me.btnXPrintSOF.TabIndex = 1
        Me.btnXPrintSOF.ThemeAware = True
        Me.btnXPrintSOF.Tooltip = "Print Sample Order Form and Sample Information Form"
        '
        'btnSOFOnly
        '
        Me.btnSOFOnly.Image = My.Resources.Resources.pdf_icon_new
        Me.btnSOFOnly.Name = "btnSOFOnly"
        Me.btnSOFOnly.Text = "Print Sample Order Form Only"
        Me.btnSOFOnly.ThemeAware = True
        '
        'btnXSaveOrder
        '
        Me.btnXSaveOrder.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXSaveOrder.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnXSaveOrder.Image = My.Resources.Resources._48_save
        Me.btnXSaveOrder.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXSaveOrder.ImageTextSpacing = 2
        Me.btnXSaveOrder.Location = New System.Drawing.Point(10, 20)
        Me.btnXSaveOrder.Name = "btnXSaveOrder"
        Me.btnXSaveOrder.Size = New System.Drawing.Size(93, 89)
        Me.btnXSaveOrder.Style = CType(7, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnXSaveOrder.TabIndex = 0
        Me.btnXSaveOrder.ThemeAware = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblSummary)
        Me.GroupBox2.Location = New System.Drawing.Point(927, 148)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(253, 505)
        Me.GroupBox2.TabIndex = 47
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Order Summary"
        '
        'lblSummary
        '
        Me.lblSummary.AutoSize = True
        Me.lblSummary.Location = New System.Drawing.Point(17, 21)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(0, 13)
        Me.lblSummary.TabIndex = 1
        '
        'frmPurchaseOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(1271, 687)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPurchaseOrder"
        Me.ShowInTaskbar = False
        Me.Text = "Sample Order"
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.grid_Samples, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
