<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailLabTest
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

    Friend WithEvents lblReportRef As System.Windows.Forms.Label
    Friend WithEvents txtReportRef As System.Windows.Forms.TextBox
    Friend WithEvents lblSampleBagRef As System.Windows.Forms.Label
    Friend WithEvents txtSampleBagRef As System.Windows.Forms.TextBox
    Friend WithEvents lblBarcode As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents lblSampleDate As System.Windows.Forms.Label
    Friend WithEvents dtpSampleDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdAnalytes As System.Windows.Forms.DataGridView
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblReportRef = New System.Windows.Forms.Label
        Me.txtReportRef = New System.Windows.Forms.TextBox
        Me.lblSampleBagRef = New System.Windows.Forms.Label
        Me.txtSampleBagRef = New System.Windows.Forms.TextBox
        Me.lblBarcode = New System.Windows.Forms.Label
        Me.txtBarcode = New System.Windows.Forms.TextBox
        Me.lblSampleDate = New System.Windows.Forms.Label
        Me.dtpSampleDate = New System.Windows.Forms.DateTimePicker
        Me.grdAnalytes = New System.Windows.Forms.DataGridView
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        CType(Me.grdAnalytes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblReportRef
        '
        Me.lblReportRef.Text = "Report Ref"
        Me.lblReportRef.AutoSize = True
        Me.lblReportRef.Location = New System.Drawing.Point(8, 12)
        Me.lblReportRef.Name = "lblReportRef"
        Me.lblReportRef.TabIndex = 0
        '
        'txtReportRef
        '
        Me.txtReportRef.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportRef.Location = New System.Drawing.Point(100, 8)
        Me.txtReportRef.Name = "txtReportRef"
        Me.txtReportRef.Size = New System.Drawing.Size(360, 20)
        Me.txtReportRef.TabIndex = 1
        '
        'lblSampleBagRef
        '
        Me.lblSampleBagRef.Text = "Sample Bag Ref"
        Me.lblSampleBagRef.AutoSize = True
        Me.lblSampleBagRef.Location = New System.Drawing.Point(8, 40)
        Me.lblSampleBagRef.Name = "lblSampleBagRef"
        Me.lblSampleBagRef.TabIndex = 2
        '
        'txtSampleBagRef
        '
        Me.txtSampleBagRef.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSampleBagRef.Location = New System.Drawing.Point(100, 36)
        Me.txtSampleBagRef.Name = "txtSampleBagRef"
        Me.txtSampleBagRef.Size = New System.Drawing.Size(360, 20)
        Me.txtSampleBagRef.TabIndex = 3
        '
        'lblBarcode
        '
        Me.lblBarcode.Text = "Barcode"
        Me.lblBarcode.AutoSize = True
        Me.lblBarcode.Location = New System.Drawing.Point(8, 68)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.TabIndex = 4
        '
        'txtBarcode
        '
        Me.txtBarcode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBarcode.ReadOnly = True
        Me.txtBarcode.Location = New System.Drawing.Point(100, 64)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(360, 20)
        Me.txtBarcode.TabIndex = 5
        '
        'lblSampleDate
        '
        Me.lblSampleDate.Text = "Sample Date"
        Me.lblSampleDate.AutoSize = True
        Me.lblSampleDate.Location = New System.Drawing.Point(8, 96)
        Me.lblSampleDate.Name = "lblSampleDate"
        Me.lblSampleDate.TabIndex = 6
        '
        'dtpSampleDate
        '
        Me.dtpSampleDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpSampleDate.Location = New System.Drawing.Point(100, 92)
        Me.dtpSampleDate.Name = "dtpSampleDate"
        Me.dtpSampleDate.Size = New System.Drawing.Size(130, 20)
        Me.dtpSampleDate.TabIndex = 7
        '
        'grdAnalytes
        '
        Me.grdAnalytes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAnalytes.AllowUserToAddRows = False
        Me.grdAnalytes.AllowUserToDeleteRows = False
        Me.grdAnalytes.ReadOnly = True
        Me.grdAnalytes.RowHeadersVisible = False
        Me.grdAnalytes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdAnalytes.Location = New System.Drawing.Point(8, 122)
        Me.grdAnalytes.Name = "grdAnalytes"
        Me.grdAnalytes.Size = New System.Drawing.Size(452, 250)
        Me.grdAnalytes.TabIndex = 8
        '
        'cmdOK
        '
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(304, 380)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 9
        '
        'cmdCancel
        '
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(385, 380)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 10
        '
        'frmDetailLabTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(470, 412)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grdAnalytes)
        Me.Controls.Add(Me.dtpSampleDate)
        Me.Controls.Add(Me.lblSampleDate)
        Me.Controls.Add(Me.txtBarcode)
        Me.Controls.Add(Me.lblBarcode)
        Me.Controls.Add(Me.txtSampleBagRef)
        Me.Controls.Add(Me.lblSampleBagRef)
        Me.Controls.Add(Me.txtReportRef)
        Me.Controls.Add(Me.lblReportRef)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.Name = "frmDetailLabTest"
        Me.Text = "Lab Test"
        CType(Me.grdAnalytes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
