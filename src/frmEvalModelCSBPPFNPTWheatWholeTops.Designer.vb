<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvalModelCSBPPFNPTWheatWholeTops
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
    Friend WithEvents pnlModel As System.Windows.Forms.Panel
    Friend WithEvents grdModel As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlModel = New System.Windows.Forms.Panel
        Me.cmdClose = New System.Windows.Forms.Button
        Me.grdModel = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlModel.SuspendLayout()
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlModel
        '
        Me.pnlModel.Controls.Add(Me.cmdClose)
        Me.pnlModel.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlModel.Location = New System.Drawing.Point(536, 0)
        Me.pnlModel.Name = "pnlModel"
        Me.pnlModel.Size = New System.Drawing.Size(84, 470)
        Me.pnlModel.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(4, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "Close"
        '
        'grdModel
        '
        Me.grdModel.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdModel.AllowEditing = False
        Me.grdModel.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdModel.ColumnInfo = "10,1,0,0,0,75,Columns:"
        Me.grdModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdModel.Location = New System.Drawing.Point(0, 0)
        Me.grdModel.Name = "grdModel"
        Me.grdModel.Rows.Count = 4
        Me.grdModel.Rows.DefaultSize = 17
        Me.grdModel.Size = New System.Drawing.Size(536, 470)
        Me.grdModel.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;Border:Raised,1,Black,Both;}" & vbTab & _
            "Alternate{BackColor:Info;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Focus{}" & vbTab & _
            "Editor{}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "NewRow{}" & vbTab & _
            "EmptyArea{BackColor:Control;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "SelectedColumnHeader{}" & vbTab & _
            "SelectedRowHeader{}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab
        Me.grdModel.TabIndex = 2
        '
        'frmEvalModelCSBPPFNPTWheatWholeTops
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(620, 470)
        Me.Controls.Add(Me.grdModel)
        Me.Controls.Add(Me.pnlModel)
        Me.Name = "frmEvalModelCSBPPFNPTWheatWholeTops"
        Me.ShowInTaskbar = False
        Me.Text = "Eval Model RALTEVIA PFN Plant Tissue Wheat Whole Tops Parameters"
        Me.pnlModel.ResumeLayout(False)
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
