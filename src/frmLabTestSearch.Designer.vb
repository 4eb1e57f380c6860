<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabTestSearch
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

    Friend WithEvents lblFilterText As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents grdLabTests As System.Windows.Forms.DataGridView
    Friend WithEvents colBarcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReportRef As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSampleBagRef As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSampleDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFilterText = New System.Windows.Forms.Label
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.grdLabTests = New System.Windows.Forms.DataGridView
        Me.colBarcode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colReportRef = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSampleBagRef = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSampleDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.grdLabTests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFilterText
        '
        Me.lblFilterText.Text = ""
        Me.lblFilterText.AutoSize = True
        Me.lblFilterText.Location = New System.Drawing.Point(8, 12)
        Me.lblFilterText.Name = "lblFilterText"
        Me.lblFilterText.TabIndex = 0
        '
        'btnRefresh
        '
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(532, 6)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 1
        '
        'grdLabTests
        '
        Me.grdLabTests.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdLabTests.AllowUserToAddRows = False
        Me.grdLabTests.AllowUserToDeleteRows = False
        Me.grdLabTests.ReadOnly = True
        Me.grdLabTests.RowHeadersVisible = False
        Me.grdLabTests.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLabTests.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdLabTests.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colBarcode, Me.colReportRef, Me.colSampleBagRef, Me.colSampleDate, Me.colStatus})
        Me.grdLabTests.Location = New System.Drawing.Point(8, 36)
        Me.grdLabTests.Name = "grdLabTests"
        Me.grdLabTests.Size = New System.Drawing.Size(600, 380)
        Me.grdLabTests.TabIndex = 2
        '
        'colBarcode
        '
        Me.colBarcode.HeaderText = "Barcode"
        Me.colBarcode.Name = "colBarcode"
        '
        'colReportRef
        '
        Me.colReportRef.HeaderText = "Report Ref"
        Me.colReportRef.Name = "colReportRef"
        '
        'colSampleBagRef
        '
        Me.colSampleBagRef.HeaderText = "Sample Bag Ref"
        Me.colSampleBagRef.Name = "colSampleBagRef"
        '
        'colSampleDate
        '
        Me.colSampleDate.HeaderText = "Sample Date"
        Me.colSampleDate.Name = "colSampleDate"
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.Name = "colStatus"
        '
        'btnClose
        '
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(533, 424)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 8
        '
        'frmLabTestSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(616, 456)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grdLabTests)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblFilterText)
        Me.Name = "frmLabTestSearch"
        Me.Text = "Lab Test Results"
        CType(Me.grdLabTests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
