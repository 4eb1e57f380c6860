<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMatchStatus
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
        Me.lblMatchStatus = New System.Windows.Forms.Label()
        Me.btnXCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnXDetachBarcode = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lblMatchStatus
        '
        Me.lblMatchStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMatchStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatchStatus.ForeColor = System.Drawing.Color.Maroon
        Me.lblMatchStatus.Location = New System.Drawing.Point(12, 9)
        Me.lblMatchStatus.Name = "lblMatchStatus"
        Me.lblMatchStatus.Size = New System.Drawing.Size(384, 78)
        Me.lblMatchStatus.TabIndex = 36
        Me.lblMatchStatus.Text = "Barcode is "
        '
        'btnXCancel
        '
        Me.btnXCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXCancel.Image = My.Resources.Resources.cancel_icon
        Me.btnXCancel.Location = New System.Drawing.Point(267, 96)
        Me.btnXCancel.Name = "btnXCancel"
        Me.btnXCancel.Size = New System.Drawing.Size(129, 23)
        Me.btnXCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXCancel.TabIndex = 51
        Me.btnXCancel.Text = "Close"
        Me.btnXCancel.ThemeAware = True
        '
        'btnXDetachBarcode
        '
        Me.btnXDetachBarcode.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXDetachBarcode.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnXDetachBarcode.Image = My.Resources.Resources.link_break
        Me.btnXDetachBarcode.Location = New System.Drawing.Point(119, 96)
        Me.btnXDetachBarcode.Name = "btnXDetachBarcode"
        Me.btnXDetachBarcode.Size = New System.Drawing.Size(142, 23)
        Me.btnXDetachBarcode.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXDetachBarcode.TabIndex = 50
        Me.btnXDetachBarcode.Text = "Detach"
        Me.btnXDetachBarcode.ThemeAware = True
        Me.btnXDetachBarcode.Visible = False
        '
        'frmMatchStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(408, 133)
        Me.Controls.Add(Me.btnXCancel)
        Me.Controls.Add(Me.btnXDetachBarcode)
        Me.Controls.Add(Me.lblMatchStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMatchStatus"
        Me.Text = "Barcode Match Status"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMatchStatus As System.Windows.Forms.Label
    Friend WithEvents btnXCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXDetachBarcode As DevComponents.DotNetBar.ButtonX
End Class
