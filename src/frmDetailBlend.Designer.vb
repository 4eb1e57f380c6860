<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailBlend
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

    Friend WithEvents lblBlendName As System.Windows.Forms.Label
    Friend WithEvents grdAnalysis As System.Windows.Forms.DataGridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblBlendName = New System.Windows.Forms.Label
        Me.grdAnalysis = New System.Windows.Forms.DataGridView
        Me.cmdClose = New System.Windows.Forms.Button
        CType(Me.grdAnalysis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBlendName
        '
        Me.lblBlendName.Text = ""
        Me.lblBlendName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBlendName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBlendName.Location = New System.Drawing.Point(8, 8)
        Me.lblBlendName.Name = "lblBlendName"
        Me.lblBlendName.Size = New System.Drawing.Size(504, 20)
        Me.lblBlendName.TabIndex = 0
        '
        'grdAnalysis
        '
        Me.grdAnalysis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAnalysis.AllowUserToAddRows = False
        Me.grdAnalysis.AllowUserToDeleteRows = False
        Me.grdAnalysis.ReadOnly = True
        Me.grdAnalysis.RowHeadersVisible = False
        Me.grdAnalysis.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdAnalysis.Location = New System.Drawing.Point(8, 32)
        Me.grdAnalysis.Name = "grdAnalysis"
        Me.grdAnalysis.Size = New System.Drawing.Size(504, 310)
        Me.grdAnalysis.TabIndex = 1
        '
        'cmdClose
        '
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(437, 350)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 2
        '
        'frmDetailBlend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(520, 380)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.grdAnalysis)
        Me.Controls.Add(Me.lblBlendName)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmDetailBlend"
        Me.Text = "Blend Details"
        CType(Me.grdAnalysis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
