Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlLogon As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblProductCopyright As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLastScriptUpdate As System.Windows.Forms.Label
    Friend WithEvents lblLastReferenceUpdate As System.Windows.Forms.Label
    Friend WithEvents lnkMailTo As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lnkNutrientMS As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnRemoteSupport As System.Windows.Forms.Button
    Friend WithEvents lblProductDescription As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtProductKey As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblProductKey As System.Windows.Forms.Label
    Friend WithEvents lblRegisteredName As System.Windows.Forms.Label
    Friend WithEvents lnkUpdateRefData As System.Windows.Forms.LinkLabel
    Friend WithEvents pbrStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents Label5 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlLogon = New System.Windows.Forms.Panel()
        Me.pbrStatus = New System.Windows.Forms.ProgressBar()
        Me.lnkUpdateRefData = New System.Windows.Forms.LinkLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblProductKey = New System.Windows.Forms.Label()
        Me.lblRegisteredName = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtProductKey = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lnkNutrientMS = New System.Windows.Forms.LinkLabel()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lnkMailTo = New System.Windows.Forms.LinkLabel()
        Me.lblLastReferenceUpdate = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLastScriptUpdate = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblProductDescription = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.lblProductCopyright = New System.Windows.Forms.Label()
        Me.btnRemoteSupport = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pnlLogon.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlLogon
        '
        Me.pnlLogon.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLogon.BackColor = System.Drawing.Color.White
        Me.pnlLogon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLogon.Controls.Add(Me.pbrStatus)
        Me.pnlLogon.Controls.Add(Me.lnkUpdateRefData)
        Me.pnlLogon.Controls.Add(Me.GroupBox2)
        Me.pnlLogon.Controls.Add(Me.GroupBox1)
        Me.pnlLogon.Controls.Add(Me.Label5)
        Me.pnlLogon.Controls.Add(Me.Label3)
        Me.pnlLogon.Controls.Add(Me.Label2)
        Me.pnlLogon.Controls.Add(Me.lnkNutrientMS)
        Me.pnlLogon.Controls.Add(Me.lblPhone)
        Me.pnlLogon.Controls.Add(Me.lnkMailTo)
        Me.pnlLogon.Controls.Add(Me.lblLastReferenceUpdate)
        Me.pnlLogon.Controls.Add(Me.Label4)
        Me.pnlLogon.Controls.Add(Me.lblLastScriptUpdate)
        Me.pnlLogon.Controls.Add(Me.Label1)
        Me.pnlLogon.Controls.Add(Me.lblProductDescription)
        Me.pnlLogon.Controls.Add(Me.lblProductName)
        Me.pnlLogon.Controls.Add(Me.lblProductCopyright)
        Me.pnlLogon.Location = New System.Drawing.Point(110, 5)
        Me.pnlLogon.Name = "pnlLogon"
        Me.pnlLogon.Size = New System.Drawing.Size(329, 324)
        Me.pnlLogon.TabIndex = 0
        '
        'pbrStatus
        '
        Me.pbrStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbrStatus.BackColor = System.Drawing.Color.White
        Me.pbrStatus.Location = New System.Drawing.Point(9, 85)
        Me.pbrStatus.Name = "pbrStatus"
        Me.pbrStatus.Size = New System.Drawing.Size(297, 10)
        Me.pbrStatus.TabIndex = 19
        Me.pbrStatus.Visible = False
        '
        'lnkUpdateRefData
        '
        Me.lnkUpdateRefData.AutoSize = True
        Me.lnkUpdateRefData.Location = New System.Drawing.Point(264, 64)
        Me.lnkUpdateRefData.Name = "lnkUpdateRefData"
        Me.lnkUpdateRefData.Size = New System.Drawing.Size(42, 13)
        Me.lnkUpdateRefData.TabIndex = 26
        Me.lnkUpdateRefData.TabStop = True
        Me.lnkUpdateRefData.Text = "Update"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.lblProductKey)
        Me.GroupBox2.Controls.Add(Me.lblRegisteredName)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 116)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "License Details"
        Me.GroupBox2.Visible = False
        '
        'lblProductKey
        '
        Me.lblProductKey.AutoSize = True
        Me.lblProductKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductKey.Location = New System.Drawing.Point(96, 31)
        Me.lblProductKey.Name = "lblProductKey"
        Me.lblProductKey.Size = New System.Drawing.Size(80, 13)
        Me.lblProductKey.TabIndex = 29
        Me.lblProductKey.Text = "(ProductKey)"
        '
        'lblRegisteredName
        '
        Me.lblRegisteredName.AutoSize = True
        Me.lblRegisteredName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegisteredName.Location = New System.Drawing.Point(96, 58)
        Me.lblRegisteredName.Name = "lblRegisteredName"
        Me.lblRegisteredName.Size = New System.Drawing.Size(47, 13)
        Me.lblRegisteredName.TabIndex = 28
        Me.lblRegisteredName.Text = "(Name)"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(201, 78)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 23)
        Me.Button1.TabIndex = 27
        Me.Button1.Text = "Update License"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(17, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 18)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Product Key"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(17, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 18)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Registered to"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnRegister)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtEmail)
        Me.GroupBox1.Controls.Add(Me.txtProductKey)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 198)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 116)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Registration"
        Me.GroupBox1.Visible = False
        '
        'btnRegister
        '
        Me.btnRegister.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRegister.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnRegister.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRegister.Location = New System.Drawing.Point(204, 84)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(75, 23)
        Me.btnRegister.TabIndex = 27
        Me.btnRegister.Text = "Register"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(17, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 18)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Email"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(17, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 18)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Product Key"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(95, 58)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(184, 20)
        Me.txtEmail.TabIndex = 24
        '
        'txtProductKey
        '
        Me.txtProductKey.Location = New System.Drawing.Point(95, 32)
        Me.txtProductKey.Name = "txtProductKey"
        Me.txtProductKey.Size = New System.Drawing.Size(184, 20)
        Me.txtProductKey.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Email:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Phone:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Web:"
        '
        'lnkNutrientMS
        '
        Me.lnkNutrientMS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkNutrientMS.LinkArea = New System.Windows.Forms.LinkArea(0, 22)
        Me.lnkNutrientMS.Location = New System.Drawing.Point(64, 104)
        Me.lnkNutrientMS.Name = "lnkNutrientMS"
        Me.lnkNutrientMS.Size = New System.Drawing.Size(148, 16)
        Me.lnkNutrientMS.TabIndex = 14
        Me.lnkNutrientMS.TabStop = True
        Me.lnkNutrientMS.Text = "www.farmadvice.example"
        '
        'lblPhone
        '
        Me.lblPhone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPhone.Location = New System.Drawing.Point(64, 124)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(88, 16)
        Me.lblPhone.TabIndex = 13
        Me.lblPhone.Text = "1800 555 010"
        '
        'lnkMailTo
        '
        Me.lnkMailTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkMailTo.Location = New System.Drawing.Point(64, 144)
        Me.lnkMailTo.Name = "lnkMailTo"
        Me.lnkMailTo.Size = New System.Drawing.Size(196, 16)
        Me.lnkMailTo.TabIndex = 12
        Me.lnkMailTo.TabStop = True
        Me.lnkMailTo.Text = "info@farmadvice.example"
        '
        'lblLastReferenceUpdate
        '
        Me.lblLastReferenceUpdate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLastReferenceUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLastReferenceUpdate.Location = New System.Drawing.Point(124, 64)
        Me.lblLastReferenceUpdate.Name = "lblLastReferenceUpdate"
        Me.lblLastReferenceUpdate.Size = New System.Drawing.Size(136, 16)
        Me.lblLastReferenceUpdate.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(6, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Last Reference Update"
        '
        'lblLastScriptUpdate
        '
        Me.lblLastScriptUpdate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLastScriptUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLastScriptUpdate.Location = New System.Drawing.Point(124, 48)
        Me.lblLastScriptUpdate.Name = "lblLastScriptUpdate"
        Me.lblLastScriptUpdate.Size = New System.Drawing.Size(191, 16)
        Me.lblLastScriptUpdate.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(6, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Last Script Update"
        '
        'lblProductDescription
        '
        Me.lblProductDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProductDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProductDescription.Location = New System.Drawing.Point(6, 28)
        Me.lblProductDescription.Name = "lblProductDescription"
        Me.lblProductDescription.Size = New System.Drawing.Size(311, 16)
        Me.lblProductDescription.TabIndex = 6
        '
        'lblProductName
        '
        Me.lblProductName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProductName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProductName.Location = New System.Drawing.Point(6, 8)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(311, 16)
        Me.lblProductName.TabIndex = 5
        '
        'lblProductCopyright
        '
        Me.lblProductCopyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProductCopyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProductCopyright.Location = New System.Drawing.Point(9, 163)
        Me.lblProductCopyright.Name = "lblProductCopyright"
        Me.lblProductCopyright.Size = New System.Drawing.Size(315, 16)
        Me.lblProductCopyright.TabIndex = 7
        '
        'btnRemoteSupport
        '
        Me.btnRemoteSupport.Location = New System.Drawing.Point(12, 231)
        Me.btnRemoteSupport.Name = "btnRemoteSupport"
        Me.btnRemoteSupport.Size = New System.Drawing.Size(75, 35)
        Me.btnRemoteSupport.TabIndex = 18
        Me.btnRemoteSupport.Text = "Remote Support"
        Me.btnRemoteSupport.UseVisualStyleBackColor = True
        Me.btnRemoteSupport.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(12, 306)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "Close"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.CalriVan_LogoOnly
        Me.PictureBox1.Location = New System.Drawing.Point(5, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(101, 57)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'frmAbout
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(444, 341)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnRemoteSupport)
        Me.Controls.Add(Me.pnlLogon)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About SoilMate"
        Me.pnlLogon.ResumeLayout(False)
        Me.pnlLogon.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
