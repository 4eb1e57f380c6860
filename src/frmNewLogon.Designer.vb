<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewLogon
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents label_User As System.Windows.Forms.Label
    Friend WithEvents text_User As System.Windows.Forms.TextBox
    Friend WithEvents label_OldPassword As System.Windows.Forms.Label
    Friend WithEvents text_OldPassword As System.Windows.Forms.TextBox
    Friend WithEvents label_Password As System.Windows.Forms.Label
    Friend WithEvents text_Password As System.Windows.Forms.TextBox
    Friend WithEvents label_Confirm As System.Windows.Forms.Label
    Friend WithEvents text_Confirm As System.Windows.Forms.TextBox
    Friend WithEvents button_OK As System.Windows.Forms.Button
    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.label_User = New System.Windows.Forms.Label
        Me.text_User = New System.Windows.Forms.TextBox
        Me.label_OldPassword = New System.Windows.Forms.Label
        Me.text_OldPassword = New System.Windows.Forms.TextBox
        Me.label_Password = New System.Windows.Forms.Label
        Me.text_Password = New System.Windows.Forms.TextBox
        Me.label_Confirm = New System.Windows.Forms.Label
        Me.text_Confirm = New System.Windows.Forms.TextBox
        Me.button_OK = New System.Windows.Forms.Button
        Me.button_Cancel = New System.Windows.Forms.Button
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'label_User
        '
        Me.label_User.AutoSize = True
        Me.label_User.Location = New System.Drawing.Point(12, 15)
        Me.label_User.Name = "label_User"
        Me.label_User.Text = "Login Name:"
        '
        'text_User
        '
        Me.text_User.Location = New System.Drawing.Point(130, 12)
        Me.text_User.MaxLength = 20
        Me.text_User.Name = "text_User"
        Me.text_User.Size = New System.Drawing.Size(170, 20)
        Me.text_User.TabIndex = 0
        '
        'label_OldPassword
        '
        Me.label_OldPassword.AutoSize = True
        Me.label_OldPassword.Location = New System.Drawing.Point(12, 41)
        Me.label_OldPassword.Name = "label_OldPassword"
        Me.label_OldPassword.Text = "Current Password:"
        '
        'text_OldPassword
        '
        Me.text_OldPassword.Location = New System.Drawing.Point(130, 38)
        Me.text_OldPassword.Name = "text_OldPassword"
        Me.text_OldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.text_OldPassword.Size = New System.Drawing.Size(170, 20)
        Me.text_OldPassword.TabIndex = 1
        '
        'label_Password
        '
        Me.label_Password.AutoSize = True
        Me.label_Password.Location = New System.Drawing.Point(12, 67)
        Me.label_Password.Name = "label_Password"
        Me.label_Password.Text = "New Password:"
        '
        'text_Password
        '
        Me.text_Password.Location = New System.Drawing.Point(130, 64)
        Me.text_Password.Name = "text_Password"
        Me.text_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.text_Password.Size = New System.Drawing.Size(170, 20)
        Me.text_Password.TabIndex = 2
        '
        'label_Confirm
        '
        Me.label_Confirm.AutoSize = True
        Me.label_Confirm.Location = New System.Drawing.Point(12, 93)
        Me.label_Confirm.Name = "label_Confirm"
        Me.label_Confirm.Text = "Confirm Password:"
        '
        'text_Confirm
        '
        Me.text_Confirm.Location = New System.Drawing.Point(130, 90)
        Me.text_Confirm.Name = "text_Confirm"
        Me.text_Confirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.text_Confirm.Size = New System.Drawing.Size(170, 20)
        Me.text_Confirm.TabIndex = 3
        '
        'button_OK
        '
        Me.button_OK.Location = New System.Drawing.Point(144, 124)
        Me.button_OK.Name = "button_OK"
        Me.button_OK.Size = New System.Drawing.Size(75, 23)
        Me.button_OK.TabIndex = 4
        Me.button_OK.Text = "OK"
        '
        'button_Cancel
        '
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.Location = New System.Drawing.Point(225, 124)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 5
        Me.button_Cancel.Text = "Cancel"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'frmNewLogon
        '
        Me.AcceptButton = Me.button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.button_Cancel
        Me.ClientSize = New System.Drawing.Size(320, 160)
        Me.Controls.Add(Me.label_User)
        Me.Controls.Add(Me.text_User)
        Me.Controls.Add(Me.label_OldPassword)
        Me.Controls.Add(Me.text_OldPassword)
        Me.Controls.Add(Me.label_Password)
        Me.Controls.Add(Me.text_Password)
        Me.Controls.Add(Me.label_Confirm)
        Me.Controls.Add(Me.text_Confirm)
        Me.Controls.Add(Me.button_OK)
        Me.Controls.Add(Me.button_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewLogon"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New User"
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
