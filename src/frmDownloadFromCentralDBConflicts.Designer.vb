<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadFromCentralDBConflicts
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDownloadFromCentralDBConflicts))
        Me.grdConflict = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnFix = New System.Windows.Forms.Button()
        Me.txtBarcodeConflictReport = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.grdConflict, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdConflict
        '
        Me.grdConflict.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdConflict.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdConflict.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdConflict.ColumnInfo = resources.GetString("grdConflict.ColumnInfo")
        Me.grdConflict.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grdConflict.Location = New System.Drawing.Point(27, 12)
        Me.grdConflict.Name = "grdConflict"
        Me.grdConflict.Rows.Count = 6
        Me.grdConflict.Rows.DefaultSize = 17
        Me.grdConflict.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdConflict.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdConflict.ShowCursor = True
        Me.grdConflict.ShowSort = False
        Me.grdConflict.Size = New System.Drawing.Size(679, 232)
        Me.grdConflict.StyleInfo = resources.GetString("grdConflict.StyleInfo")
        Me.grdConflict.TabIndex = 25
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(492, 381)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.Text = "Cancel Sync"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnFix
        '
        Me.btnFix.Location = New System.Drawing.Point(573, 381)
        Me.btnFix.Name = "btnFix"
        Me.btnFix.Size = New System.Drawing.Size(132, 23)
        Me.btnFix.TabIndex = 27
        Me.btnFix.Text = "Resolve Conflicts"
        Me.btnFix.UseVisualStyleBackColor = True
        '
        'txtBarcodeConflictReport
        '
        Me.txtBarcodeConflictReport.Location = New System.Drawing.Point(27, 275)
        Me.txtBarcodeConflictReport.Multiline = True
        Me.txtBarcodeConflictReport.Name = "txtBarcodeConflictReport"
        Me.txtBarcodeConflictReport.ReadOnly = True
        Me.txtBarcodeConflictReport.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBarcodeConflictReport.Size = New System.Drawing.Size(678, 100)
        Me.txtBarcodeConflictReport.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(29, 257)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "BarCode Conflicts Found"
        '
        'frmDownloadFromCentralDBConflicts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(736, 453)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBarcodeConflictReport)
        Me.Controls.Add(Me.btnFix)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grdConflict)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDownloadFromCentralDBConflicts"
        Me.Text = "CornerPost Download - Data Conflict Report"
        CType(Me.grdConflict, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdConflict As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnFix As System.Windows.Forms.Button
    Friend WithEvents txtBarcodeConflictReport As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
