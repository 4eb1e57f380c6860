<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlLimeChequer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            Me.m_cellRangeSpecifications = Nothing
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grdSpecifications As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdCosts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblSpecifications As System.Windows.Forms.Label
    Friend WithEvents lblCosts As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTotalCosts As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grdSpecifications = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grdCosts = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblSpecifications = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblCosts = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblTotalCosts = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        CType(Me.grdSpecifications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdSpecifications
        '
        Me.grdSpecifications.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdSpecifications.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdSpecifications.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdSpecifications.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSpecifications.ColumnInfo = "4,1,0,0,0,85,Columns:0{Name:""ParticleSize"";Caption:""Particle size (mm)"";AllowEdit" & _
            "ing:False;Style:""DataType:System.String;TextAlign:CenterCenter;"";StyleFixed:""Text" & _
            "Align:CenterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Name:""PercentProduct"";Caption:""% of product"";Style:""DataType:System" & _
            ".String;TextAlign:CenterCenter;"";StyleFixed:""TextAlign:CenterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Name:""NV" & _
            "ofParticles"";Caption:""NV of particles"";Style:""DataType:System.String;TextAlign" & _
            ":CenterCenter;"";StyleFixed:""TextAlign:CenterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Name:""effectiveN" & _
            "V"";Caption:""Effective NV"";AllowEditing:False;Style:""DataType:System.String;Text" & _
            "Align:CenterCenter;"";StyleFixed:""TextAlign:CenterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grdSpecifications.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdSpecifications.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdSpecifications.Location = New System.Drawing.Point(0, 40)
        Me.grdSpecifications.Name = "grdSpecifications"
        Me.grdSpecifications.Rows.Count = 7
        Me.grdSpecifications.Rows.DefaultSize = 17
        Me.grdSpecifications.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdSpecifications.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdSpecifications.ShowSort = False
        Me.grdSpecifications.Size = New System.Drawing.Size(392, 124)
        Me.grdSpecifications.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{}" & Global.Microsoft.VisualBasic.ChrW(9) & "F" & _
            "ixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{Back" & _
            "Color:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Edit" & _
            "or{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:Control;Border:Flat,1," & _
            "ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedColumnHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Selec" & _
            "tedRowHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark" & _
            ";ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlD" & _
            "arkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subto" & _
            "tal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grdSpecifications.TabIndex = 0
        '
        'grdCosts
        '
        Me.grdCosts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdCosts.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdCosts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdCosts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCosts.ColumnInfo = "2,1,0,0,0,85,Columns:0{Name:""CostType"";AllowEditing:False;Style:""DataType:System.S" & _
            "tring;TextAlign:LeftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Name:""Cost"";Style:""DataType:System.String;TextAlign:Ri" & _
            "ghtCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grdCosts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdCosts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.grdCosts.Location = New System.Drawing.Point(0, 184)
        Me.grdCosts.Name = "grdCosts"
        Me.grdCosts.Rows.Count = 4
        Me.grdCosts.Rows.DefaultSize = 17
        Me.grdCosts.Rows.Fixed = 0
        Me.grdCosts.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdCosts.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdCosts.ShowSort = False
        Me.grdCosts.Size = New System.Drawing.Size(392, 72)
        Me.grdCosts.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{}" & Global.Microsoft.VisualBasic.ChrW(9) & "F" & _
            "ixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{Back" & _
            "Color:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Edit" & _
            "or{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:Control;Border:Flat,1," & _
            "ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedColumnHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Selec" & _
            "tedRowHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark" & _
            ";ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlD" & _
            "arkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subto" & _
            "tal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grdCosts.TabIndex = 1
        '
        'lblSpecifications
        '
        Me.lblSpecifications.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSpecifications.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSpecifications.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecifications.Location = New System.Drawing.Point(0, 24)
        Me.lblSpecifications.Name = "lblSpecifications"
        Me.lblSpecifications.Size = New System.Drawing.Size(392, 16)
        Me.lblSpecifications.TabIndex = 2
        Me.lblSpecifications.Text = "Specifications"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(88, 23)
        Me.lblTitle.TabIndex = 3
        '
        'lblCosts
        '
        Me.lblCosts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCosts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCosts.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCosts.Location = New System.Drawing.Point(0, 168)
        Me.lblCosts.Name = "lblCosts"
        Me.lblCosts.Size = New System.Drawing.Size(388, 16)
        Me.lblCosts.TabIndex = 4
        Me.lblCosts.Text = "Costs"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 264)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(284, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Cost per spread tonne of 100% neutralizing value"
        '
        'lblTotalCosts
        '
        Me.lblTotalCosts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalCosts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotalCosts.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCosts.Location = New System.Drawing.Point(328, 264)
        Me.lblTotalCosts.Name = "lblTotalCosts"
        Me.lblTotalCosts.Size = New System.Drawing.Size(64, 16)
        Me.lblTotalCosts.TabIndex = 6
        Me.lblTotalCosts.Text = "$0.00"
        Me.lblTotalCosts.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(92, 0)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(300, 20)
        Me.txtName.TabIndex = 7
        Me.txtName.Text = ""
        '
        'ctlLimeChequer
        '
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblTotalCosts)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblCosts)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblSpecifications)
        Me.Controls.Add(Me.grdCosts)
        Me.Controls.Add(Me.grdSpecifications)
        Me.Name = "ctlLimeChequer"
        Me.Size = New System.Drawing.Size(392, 280)
        CType(Me.grdSpecifications, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCosts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
