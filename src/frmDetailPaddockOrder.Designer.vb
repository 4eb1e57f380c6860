Partial Class frmDetailPaddockOrder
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btn_Ok As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Clear As System.Windows.Forms.Button
    Friend WithEvents btn_Up As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Down As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bar_ChangeOrder As DevComponents.DotNetBar.Bar
    Friend WithEvents flex_Paddocks As C1.Win.C1FlexGrid.C1FlexGrid
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDetailPaddockOrder))
        Me.bar_ChangeOrder = New DevComponents.DotNetBar.Bar()
        Me.btn_Up = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Down = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Clear = New System.Windows.Forms.Button()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.flex_Paddocks = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.flex_Paddocks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bar_ChangeOrder
        '
        Me.bar_ChangeOrder.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.bar_ChangeOrder.AccessibleDescription = "DotNetBar Bar (bar_ChangeOrder)"
        Me.bar_ChangeOrder.AccessibleName = "DotNetBar Bar"
        Me.bar_ChangeOrder.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.bar_ChangeOrder.BackgroundImageAlpha = CType(255, Byte)
        Me.bar_ChangeOrder.DockOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.bar_ChangeOrder.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.bar_ChangeOrder.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Up, Me.btn_Down})
        Me.bar_ChangeOrder.LayoutType = DevComponents.DotNetBar.eLayoutType.ToolBar
        Me.bar_ChangeOrder.Location = New System.Drawing.Point(568, 112)
        Me.bar_ChangeOrder.Name = "bar_ChangeOrder"
        Me.bar_ChangeOrder.Size = New System.Drawing.Size(28, 48)
        Me.bar_ChangeOrder.TabIndex = 27
        Me.bar_ChangeOrder.TabNavigation = True
        Me.bar_ChangeOrder.TabStop = False
        Me.bar_ChangeOrder.RecalcSize()
        '
        'btn_Up
        '
        Me.btn_Up.Icon = CType(resources.GetObject("btn_Up.Icon"), System.Drawing.Icon)
        Me.btn_Up.Name = "btn_Up"
        Me.btn_Up.Text = ""
        Me.btn_Up.Tooltip = "Move report up"
        '
        'btn_Down
        '
        Me.btn_Down.Icon = CType(resources.GetObject("btn_Down.Icon"), System.Drawing.Icon)
        Me.btn_Down.Name = "btn_Down"
        Me.btn_Down.Text = ""
        Me.btn_Down.Tooltip = "Move report down"
        '
        'btn_Clear
        '
        Me.btn_Clear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Clear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_Clear.Location = New System.Drawing.Point(544, 216)
        Me.btn_Clear.Name = "btn_Clear"
        Me.btn_Clear.TabIndex = 2
        Me.btn_Clear.Text = "Default"
        '
        'btn_Ok
        '
        Me.btn_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Ok.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_Ok.Location = New System.Drawing.Point(544, 16)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.TabIndex = 0
        Me.btn_Ok.Text = "&OK"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_Cancel.Location = New System.Drawing.Point(544, 48)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.TabIndex = 1
        Me.btn_Cancel.Text = "&Cancel"
        '
        'flex_Paddocks
        '
        Me.flex_Paddocks.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows
        Me.flex_Paddocks.AllowEditing = False
        Me.flex_Paddocks.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flex_Paddocks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flex_Paddocks.ColumnInfo = "3,1,0,0,0,85,Columns:0{Width:1;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:198;Name:""Paddock"";Caption:""Paddock"";DataType:System.String;TextAlign:" & _
            "LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Name:""OrderID"";Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flex_Paddocks.ExtendLastCol = True
        Me.flex_Paddocks.Location = New System.Drawing.Point(8, 8)
        Me.flex_Paddocks.Name = "flex_Paddocks"
        Me.flex_Paddocks.Rows.DefaultSize = 17
        Me.flex_Paddocks.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.flex_Paddocks.Size = New System.Drawing.Size(528, 240)
        Me.flex_Paddocks.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackC" & _
            "olor:Info;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:Contr" & _
            "olText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "High" & _
            "light{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{Back" & _
            "Color:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Editor{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColo" & _
            "r:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackCol" & _
            "or:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:Control;Border:Flat,1," & _
            "ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;" & _
            "ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;Fore" & _
            "Color:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;Fore" & _
            "Color:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;Fore" & _
            "Color:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;Fore" & _
            "Color:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;Fore" & _
            "Color:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;Fore" & _
            "Color:White;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flex_Paddocks.TabIndex = 0
        '
        'frmDetailPaddockOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 254)
        Me.Controls.Add(Me.flex_Paddocks)
        Me.Controls.Add(Me.bar_ChangeOrder)
        Me.Controls.Add(Me.btn_Clear)
        Me.Controls.Add(Me.btn_Ok)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Name = "frmDetailPaddockOrder"
        Me.Text = "Modify Paddock Order"
        CType(Me.flex_Paddocks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
