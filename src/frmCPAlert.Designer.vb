<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCPAlert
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCPAlert))
        Me.label_Status = New System.Windows.Forms.Label
        Me.progress_Update = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.SuspendLayout()
        '
        'label_Status
        '
        Me.label_Status.BackColor = System.Drawing.Color.White
        Me.label_Status.Location = New System.Drawing.Point(38, 50)
        Me.label_Status.Name = "label_Status"
        Me.label_Status.Size = New System.Drawing.Size(375, 14)
        Me.label_Status.TabIndex = 34
        Me.label_Status.Text = "Status"
        Me.label_Status.Visible = False
        '
        'progress_Update
        '
        Me.progress_Update.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.progress_Update.BackgroundStyle.Class = ""
        Me.progress_Update.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.progress_Update.Location = New System.Drawing.Point(36, 23)
        Me.progress_Update.Name = "progress_Update"
        Me.progress_Update.Size = New System.Drawing.Size(377, 24)
        Me.progress_Update.TabIndex = 33
        Me.progress_Update.TextVisible = True
        Me.progress_Update.Visible = False
        '
        'frmCPAlert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 96)
        Me.ControlBox = False
        Me.Controls.Add(Me.label_Status)
        Me.Controls.Add(Me.progress_Update)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCPAlert"
        Me.Text = "CornerPost"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents label_Status As System.Windows.Forms.Label
    Friend WithEvents progress_Update As DevComponents.DotNetBar.Controls.ProgressBarX
End Class
