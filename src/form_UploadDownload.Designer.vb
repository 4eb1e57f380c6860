<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_UploadDownload
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents label_Info As System.Windows.Forms.Label
    Friend WithEvents list_Files As System.Windows.Forms.ListBox
    Friend WithEvents button_Transfer As System.Windows.Forms.Button
    Friend WithEvents button_Cancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.label_Info = New System.Windows.Forms.Label
        Me.list_Files = New System.Windows.Forms.ListBox
        Me.button_Transfer = New System.Windows.Forms.Button
        Me.button_Cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'label_Info
        '
        Me.label_Info.Location = New System.Drawing.Point(12, 9)
        Me.label_Info.Name = "label_Info"
        Me.label_Info.Size = New System.Drawing.Size(340, 30)
        '
        'list_Files
        '
        Me.list_Files.Location = New System.Drawing.Point(12, 42)
        Me.list_Files.Name = "list_Files"
        Me.list_Files.Size = New System.Drawing.Size(340, 108)
        Me.list_Files.TabIndex = 0
        '
        'button_Transfer
        '
        Me.button_Transfer.Location = New System.Drawing.Point(196, 160)
        Me.button_Transfer.Name = "button_Transfer"
        Me.button_Transfer.Size = New System.Drawing.Size(75, 23)
        Me.button_Transfer.TabIndex = 1
        '
        'button_Cancel
        '
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.Location = New System.Drawing.Point(277, 160)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 2
        Me.button_Cancel.Text = "Cancel"
        '
        'form_UploadDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.button_Cancel
        Me.ClientSize = New System.Drawing.Size(364, 195)
        Me.Controls.Add(Me.label_Info)
        Me.Controls.Add(Me.list_Files)
        Me.Controls.Add(Me.button_Transfer)
        Me.Controls.Add(Me.button_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "form_UploadDownload"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
End Class
