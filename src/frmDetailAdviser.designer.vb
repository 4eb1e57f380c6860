<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailAdviser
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
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents gbxContact As System.Windows.Forms.GroupBox
    Friend WithEvents cmdContactSelect As System.Windows.Forms.Button
    Friend WithEvents ctlDetailContact As SoilMate.ctlDetailContact
    Friend WithEvents txtLoginName As System.Windows.Forms.TextBox
    Friend WithEvents lblLoginName As System.Windows.Forms.Label
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents check_Active As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtLoginName = New System.Windows.Forms.TextBox
        Me.lblLoginName = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.gbxContact = New System.Windows.Forms.GroupBox
        Me.cmdContactSelect = New System.Windows.Forms.Button
        Me.ctlDetailContact = New SoilMate.ctlDetailContact
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.check_Active = New System.Windows.Forms.CheckBox
        Me.gbxContact.SuspendLayout()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(568, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "&Cancel"
        '
        'txtLoginName
        '
        Me.txtLoginName.Enabled = False
        Me.txtLoginName.Location = New System.Drawing.Point(128, 8)
        Me.txtLoginName.MaxLength = 20
        Me.txtLoginName.Name = "txtLoginName"
        Me.txtLoginName.Size = New System.Drawing.Size(160, 20)
        Me.txtLoginName.TabIndex = 12
        '
        'lblLoginName
        '
        Me.lblLoginName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLoginName.Location = New System.Drawing.Point(8, 8)
        Me.lblLoginName.Name = "lblLoginName"
        Me.lblLoginName.Size = New System.Drawing.Size(104, 24)
        Me.lblLoginName.TabIndex = 13
        Me.lblLoginName.Text = "Login Name"
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(568, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "&Save"
        '
        'gbxContact
        '
        Me.gbxContact.Controls.Add(Me.cmdContactSelect)
        Me.gbxContact.Controls.Add(Me.ctlDetailContact)
        Me.gbxContact.Location = New System.Drawing.Point(4, 36)
        Me.gbxContact.Name = "gbxContact"
        Me.gbxContact.Size = New System.Drawing.Size(544, 375)
        Me.gbxContact.TabIndex = 16
        Me.gbxContact.TabStop = False
        Me.gbxContact.Text = "Contact Details"
        '
        'cmdContactSelect
        '
        Me.cmdContactSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdContactSelect.Location = New System.Drawing.Point(464, 24)
        Me.cmdContactSelect.Name = "cmdContactSelect"
        Me.cmdContactSelect.Size = New System.Drawing.Size(75, 23)
        Me.cmdContactSelect.TabIndex = 8
        Me.cmdContactSelect.Text = "Select"
        Me.cmdContactSelect.Visible = False
        '
        'ctlDetailContact
        '
        Me.ctlDetailContact.Location = New System.Drawing.Point(8, 16)
        Me.ctlDetailContact.Name = "ctlDetailContact"
        Me.ctlDetailContact.Size = New System.Drawing.Size(460, 353)
        Me.ctlDetailContact.TabIndex = 7
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        Me.erpDetail.DataMember = ""
        '
        'check_Active
        '
        Me.check_Active.AutoSize = True
        Me.check_Active.Location = New System.Drawing.Point(12, 417)
        Me.check_Active.Name = "check_Active"
        Me.check_Active.Size = New System.Drawing.Size(163, 17)
        Me.check_Active.TabIndex = 17
        Me.check_Active.Text = "Active User (allowed to login)"
        Me.check_Active.UseVisualStyleBackColor = True
        '
        'frmDetailAdviser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(648, 444)
        Me.Controls.Add(Me.check_Active)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtLoginName)
        Me.Controls.Add(Me.lblLoginName)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.gbxContact)
        Me.Name = "frmDetailAdviser"
        Me.ShowInTaskbar = False
        Me.Text = "Adviser Detail"
        Me.gbxContact.ResumeLayout(False)
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
