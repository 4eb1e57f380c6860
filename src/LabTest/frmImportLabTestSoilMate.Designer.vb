Namespace LabTest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportLabTestSoilMate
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
    Friend WithEvents button_Import As DevComponents.DotNetBar.ButtonItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents grid_Import As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ExplorerBar_Main As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents button_Close As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents splitter_Main As System.Windows.Forms.Splitter
    Friend WithEvents group_Action As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents group_Selection As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_SelectAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_ClearAll As DevComponents.DotNetBar.ButtonItem
    
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImportLabTestSoilMate))
        Me.grid_Import = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ExplorerBar_Main = New DevComponents.DotNetBar.ExplorerBar()
        Me.group_Action = New DevComponents.DotNetBar.ExplorerBarGroupItem()
        Me.button_Import = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Close = New DevComponents.DotNetBar.ButtonItem()
        Me.group_Selection = New DevComponents.DotNetBar.ExplorerBarGroupItem()
        Me.button_SelectAll = New DevComponents.DotNetBar.ButtonItem()
        Me.button_ClearAll = New DevComponents.DotNetBar.ButtonItem()
        Me.splitter_Main = New System.Windows.Forms.Splitter()
        CType(Me.grid_Import, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExplorerBar_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grid_Import
        '
        Me.grid_Import.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_Import.ColumnInfo = "5,0,0,0,0,85,Columns:0{Name:""Barcode"";Caption:""Barcode"";AllowEditing:False;DataTy" & _
            "pe:System.String;TextAlign:LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Name:""TestType"";Caption:""Test Ty" & _
            "pe"";AllowEditing:False;DataType:System.String;TextAlign:LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Name:""LabRe" & _
            "f"";Caption:""Lab Reference"";AllowEditing:False;DataType:System.String;TextAlign:L" & _
            "eftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:200;Name:""Status"";Caption:""Status"";AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:40;Name:""Impo" & _
            "rt"";Caption:""Import"";DataType:System.Boolean;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grid_Import.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_Import.Location = New System.Drawing.Point(0, 0)
        Me.grid_Import.Name = "grid_Import"
        Me.grid_Import.Rows.Count = 3
        Me.grid_Import.Rows.DefaultSize = 17
        Me.grid_Import.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_Import.Size = New System.Drawing.Size(532, 370)
        Me.grid_Import.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;Border:Raised,1,Black,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:Info;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Fixed{BackColor:232, 232, 216;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Editor{}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "EmptyArea{BackColor:232, 232, 216;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grid_Import.TabIndex = 9
        '
        'ExplorerBar_Main
        '
        Me.ExplorerBar_Main.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.ExplorerBar_Main.BackColor = System.Drawing.SystemColors.Control
        Me.ExplorerBar_Main.BackStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.ExplorerBar_Main.BackStyle.BackColorGradientAngle = 90
        Me.ExplorerBar_Main.BackStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExplorerBar_Main.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExplorerBar_Main.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar_Main.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar_Main.GroupImages = Nothing
        Me.ExplorerBar_Main.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.group_Action, Me.group_Selection})
        Me.ExplorerBar_Main.Images = Nothing
        Me.ExplorerBar_Main.Location = New System.Drawing.Point(532, 0)
        Me.ExplorerBar_Main.Name = "ExplorerBar_Main"
        Me.ExplorerBar_Main.Size = New System.Drawing.Size(104, 370)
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
        Me.group_Action.Expanded = True
        Me.group_Action.Name = "group_Action"
        Me.group_Action.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Import, Me.button_Close})
        Me.group_Action.Text = "Action"
        Me.group_Action.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.group_Action.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.group_Action.TitleHotStyle.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.group_Action.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.group_Action.TitleStyle.BackColor = System.Drawing.Color.White
        Me.group_Action.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.group_Action.TitleStyle.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.group_Action.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        '
        'button_Import
        '
        Me.button_Import.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Import.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Import.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Import.HotFontUnderline = True
        Me.button_Import.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Import.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Automatic
        Me.button_Import.Image = CType(resources.GetObject("button_Import.Image"), System.Drawing.Image)
        Me.button_Import.Name = "button_Import"
        Me.button_Import.Text = "Import"
        '
        'button_Close
        '
        Me.button_Close.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Close.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Close.HotFontUnderline = True
        Me.button_Close.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Close.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Automatic
        Me.button_Close.Image = CType(resources.GetObject("button_Close.Image"), System.Drawing.Image)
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
        Me.group_Selection.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.group_Selection.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.group_Selection.TitleHotStyle.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.group_Selection.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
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
        Me.button_SelectAll.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Automatic
        Me.button_SelectAll.Icon = CType(resources.GetObject("button_SelectAll.Icon"), System.Drawing.Icon)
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
        Me.button_ClearAll.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Automatic
        Me.button_ClearAll.Icon = CType(resources.GetObject("button_ClearAll.Icon"), System.Drawing.Icon)
        Me.button_ClearAll.Name = "button_ClearAll"
        Me.button_ClearAll.Text = "Clear All"
        '
        'splitter_Main
        '
        Me.splitter_Main.Dock = System.Windows.Forms.DockStyle.Right
        Me.splitter_Main.Location = New System.Drawing.Point(529, 0)
        Me.splitter_Main.Name = "splitter_Main"
        Me.splitter_Main.Size = New System.Drawing.Size(3, 370)
        Me.splitter_Main.TabIndex = 19
        Me.splitter_Main.TabStop = False
        '
        'frmImportLabTestSoilMate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(636, 370)
        Me.Controls.Add(Me.splitter_Main)
        Me.Controls.Add(Me.grid_Import)
        Me.Controls.Add(Me.ExplorerBar_Main)
        Me.Name = "frmImportLabTestSoilMate"
        Me.ShowInTaskbar = False
        Me.Text = "SoilMate Lab Result Import"
        CType(Me.grid_Import, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExplorerBar_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
