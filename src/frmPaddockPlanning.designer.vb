<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaddockPlanning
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
    Friend WithEvents grdGrowingSeason As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents text_Farm As System.Windows.Forms.TextBox
    Friend WithEvents label_Farm As System.Windows.Forms.Label
    Friend WithEvents text_Organisation As System.Windows.Forms.TextBox
    Friend WithEvents label_Organisation As System.Windows.Forms.Label
    Friend WithEvents button_FarmSelect As System.Windows.Forms.Button
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grdGrowingSeason = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnMoveUp = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnMoveDown = New System.Windows.Forms.Button
        Me.btnReport = New System.Windows.Forms.Button
        Me.text_Farm = New System.Windows.Forms.TextBox
        Me.label_Farm = New System.Windows.Forms.Label
        Me.text_Organisation = New System.Windows.Forms.TextBox
        Me.label_Organisation = New System.Windows.Forms.Label
        Me.button_FarmSelect = New System.Windows.Forms.Button
        Me.error_Detail = New System.Windows.Forms.ErrorProvider
        CType(Me.grdGrowingSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdGrowingSeason
        '
        Me.grdGrowingSeason.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdGrowingSeason.AllowEditing = False
        Me.grdGrowingSeason.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdGrowingSeason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdGrowingSeason.ColumnInfo = "1,0,0,0,0,80,Columns:0{Width:100;Name:""GrowingSeason"";Caption:""GrowingSeason"";}" & _
            Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdGrowingSeason.ExtendLastCol = True
        Me.grdGrowingSeason.Location = New System.Drawing.Point(8, 56)
        Me.grdGrowingSeason.Name = "grdGrowingSeason"
        Me.grdGrowingSeason.Rows.Count = 2
        Me.grdGrowingSeason.Rows.DefaultSize = 17
        Me.grdGrowingSeason.Size = New System.Drawing.Size(608, 320)
        Me.grdGrowingSeason.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;Border:Raised,1,Black,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:Info;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Con" & _
            "trol;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:" & _
            "HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Editor{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor" & _
            ":Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:Control;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal" & _
            "{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:W" & _
            "hite;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{Back" & _
            "Color:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdGrowingSeason.TabIndex = 31
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(624, 112)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 27
        Me.btnAdd.Text = "Add"
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMoveUp.Location = New System.Drawing.Point(624, 192)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(72, 24)
        Me.btnMoveUp.TabIndex = 29
        Me.btnMoveUp.Text = "Move Up"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(624, 136)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 28
        Me.btnDelete.Text = "Delete"
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMoveDown.Location = New System.Drawing.Point(624, 216)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(72, 24)
        Me.btnMoveDown.TabIndex = 30
        Me.btnMoveDown.Text = "Move Down"
        '
        'btnReport
        '
        Me.btnReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReport.Location = New System.Drawing.Point(624, 352)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(72, 24)
        Me.btnReport.TabIndex = 32
        Me.btnReport.Text = "Report"
        '
        'text_Farm
        '
        Me.text_Farm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Farm.Location = New System.Drawing.Point(104, 32)
        Me.text_Farm.Name = "text_Farm"
        Me.text_Farm.ReadOnly = True
        Me.text_Farm.Size = New System.Drawing.Size(424, 20)
        Me.text_Farm.TabIndex = 36
        Me.text_Farm.Text = ""
        '
        'label_Farm
        '
        Me.label_Farm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Farm.Location = New System.Drawing.Point(16, 32)
        Me.label_Farm.Name = "label_Farm"
        Me.label_Farm.Size = New System.Drawing.Size(88, 20)
        Me.label_Farm.TabIndex = 35
        Me.label_Farm.Text = "Farm"
        '
        'text_Organisation
        '
        Me.text_Organisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Organisation.Location = New System.Drawing.Point(104, 8)
        Me.text_Organisation.Name = "text_Organisation"
        Me.text_Organisation.ReadOnly = True
        Me.text_Organisation.Size = New System.Drawing.Size(424, 20)
        Me.text_Organisation.TabIndex = 34
        Me.text_Organisation.Text = ""
        '
        'label_Organisation
        '
        Me.label_Organisation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Organisation.Location = New System.Drawing.Point(16, 8)
        Me.label_Organisation.Name = "label_Organisation"
        Me.label_Organisation.Size = New System.Drawing.Size(88, 20)
        Me.label_Organisation.TabIndex = 33
        Me.label_Organisation.Text = "Trading Name"
        '
        'button_FarmSelect
        '
        Me.button_FarmSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_FarmSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_FarmSelect.Location = New System.Drawing.Point(536, 8)
        Me.button_FarmSelect.Name = "button_FarmSelect"
        Me.button_FarmSelect.TabIndex = 37
        Me.button_FarmSelect.Text = "Select"
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'frmPaddockPlanning
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(712, 382)
        Me.Controls.Add(Me.text_Farm)
        Me.Controls.Add(Me.label_Farm)
        Me.Controls.Add(Me.text_Organisation)
        Me.Controls.Add(Me.label_Organisation)
        Me.Controls.Add(Me.button_FarmSelect)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.grdGrowingSeason)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Name = "frmPaddockPlanning"
        Me.ShowInTaskbar = False
        Me.Text = "Paddock Planning Report Parameters"
        CType(Me.grdGrowingSeason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
