<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOSearch))
        Me.grid_PO = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnXFilter = New DevComponents.DotNetBar.ButtonX
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.gridPOStat = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder
        CType(Me.grid_PO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.gridPOStat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grid_PO
        '
        Me.grid_PO.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_PO.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grid_PO.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_PO.ColumnInfo = resources.GetString("grid_PO.ColumnInfo")
        Me.grid_PO.ExtendLastCol = True
        Me.grid_PO.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grid_PO.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_PO.Location = New System.Drawing.Point(347, 62)
        Me.grid_PO.Name = "grid_PO"
        Me.grid_PO.Rows.Count = 24
        Me.grid_PO.Rows.DefaultSize = 17
        Me.grid_PO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grid_PO.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grid_PO.ShowCursor = True
        Me.grid_PO.ShowSort = False
        Me.grid_PO.Size = New System.Drawing.Size(674, 563)
        Me.grid_PO.StyleInfo = resources.GetString("grid_PO.StyleInfo")
        Me.grid_PO.TabIndex = 25
        Me.grid_PO.Tree.Column = 0
        Me.grid_PO.Tree.Indent = 15
        Me.grid_PO.Tree.LineColor = System.Drawing.Color.DarkGreen
        Me.grid_PO.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Lines
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.OldLace
        Me.GroupBox1.Controls.Add(Me.btnClear)
        Me.GroupBox1.Controls.Add(Me.btnXFilter)
        Me.GroupBox1.Controls.Add(Me.txtSearch)
        Me.GroupBox1.Location = New System.Drawing.Point(54, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(275, 77)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search"
        '
        'btnClear
        '
        Me.btnClear.FlatAppearance.BorderSize = 0
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Blue
        Me.btnClear.Location = New System.Drawing.Point(172, 47)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 27)
        Me.btnClear.TabIndex = 31
        Me.btnClear.Text = "Clear Filter"
        Me.btnClear.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnXFilter
        '
        Me.btnXFilter.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXFilter.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnXFilter.Image = My.Resources.Resources.preview
        Me.btnXFilter.Location = New System.Drawing.Point(243, 23)
        Me.btnXFilter.Name = "btnXFilter"
        Me.btnXFilter.Size = New System.Drawing.Size(22, 23)
        Me.btnXFilter.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXFilter.TabIndex = 30
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(6, 24)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(235, 20)
        Me.txtSearch.TabIndex = 29
        '
        'gridPOStat
        '
        Me.gridPOStat.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.gridPOStat.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridPOStat.AutoGenerateColumns = False
        Me.gridPOStat.BackColor = System.Drawing.Color.Transparent
        Me.gridPOStat.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.gridPOStat.ColumnInfo = resources.GetString("gridPOStat.ColumnInfo")
        Me.gridPOStat.ExtendLastCol = True
        Me.gridPOStat.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridPOStat.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.gridPOStat.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridPOStat.Location = New System.Drawing.Point(54, 177)
        Me.gridPOStat.Name = "gridPOStat"
        Me.gridPOStat.Rows.Count = 3
        Me.gridPOStat.Rows.DefaultSize = 17
        Me.gridPOStat.Rows.Fixed = 0
        Me.gridPOStat.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.gridPOStat.ShowCursor = True
        Me.gridPOStat.ShowSort = False
        Me.gridPOStat.Size = New System.Drawing.Size(274, 50)
        Me.gridPOStat.StyleInfo = resources.GetString("gridPOStat.StyleInfo")
        Me.gridPOStat.TabIndex = 30
        Me.gridPOStat.Tree.Column = 0
        Me.gridPOStat.Tree.Indent = 15
        Me.gridPOStat.Tree.LineColor = System.Drawing.Color.DarkGreen
        Me.gridPOStat.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Lines
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Owner = Me
        '
        'frmPOSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1198, 659)
        Me.Controls.Add(Me.gridPOStat)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grid_PO)
        Me.Name = "frmPOSearch"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grid_PO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.gridPOStat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grid_PO As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnXFilter As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents gridPOStat As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder

End Class
