<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogon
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
    Friend WithEvents panel_Logon As System.Windows.Forms.Panel
    Friend WithEvents text_Password As System.Windows.Forms.TextBox
    Friend WithEvents combo_User As System.Windows.Forms.ComboBox
    Friend WithEvents button_OK As System.Windows.Forms.Button
    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents button_NewUser As System.Windows.Forms.Button
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents picture_Splash As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents label_Version As System.Windows.Forms.Label
    Friend WithEvents label_Copyright As System.Windows.Forms.Label
    Friend WithEvents panel_Logos As System.Windows.Forms.Panel
    Private WithEvents button_ChangeAdviserActiveStatus As DevComponents.DotNetBar.ButtonX
    Friend WithEvents progress_Update As DevComponents.DotNetBar.Controls.ProgressBarX
'  NOTE - If modifying this, Review the coding for Sub ShowProgress_ThreadSafe() of frm_webUpdate.vb
    Friend WithEvents label_Status As System.Windows.Forms.Label
    Friend WithEvents picture_Brand As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogon))
        Me.panel_Logon = New System.Windows.Forms.Panel()
        Me.button_ChangeAdviserActiveStatus = New DevComponents.DotNetBar.ButtonX()
        Me.label_Copyright = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.button_NewUser = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.button_Cancel = New System.Windows.Forms.Button()
        Me.button_OK = New System.Windows.Forms.Button()
        Me.combo_User = New System.Windows.Forms.ComboBox()
        Me.text_Password = New System.Windows.Forms.TextBox()
        Me.label_Version = New System.Windows.Forms.Label()
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.picture_Brand = New System.Windows.Forms.PictureBox()
        Me.picture_Splash = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panel_Logos = New System.Windows.Forms.Panel()
        Me.progress_Update = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.label_Status = New System.Windows.Forms.Label()
        Me.panel_Logon.SuspendLayout()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_Splash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_Logos.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel_Logon
        '
        Me.panel_Logon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panel_Logon.Controls.Add(Me.button_ChangeAdviserActiveStatus)
        Me.panel_Logon.Controls.Add(Me.label_Copyright)
        Me.panel_Logon.Controls.Add(Me.Label4)
        Me.panel_Logon.Controls.Add(Me.button_NewUser)
        Me.panel_Logon.Controls.Add(Me.Label2)
        Me.panel_Logon.Controls.Add(Me.Label1)
        Me.panel_Logon.Controls.Add(Me.button_Cancel)
        Me.panel_Logon.Controls.Add(Me.button_OK)
        Me.panel_Logon.Controls.Add(Me.combo_User)
        Me.panel_Logon.Controls.Add(Me.text_Password)
        Me.panel_Logon.Controls.Add(Me.label_Version)
        Me.panel_Logon.Location = New System.Drawing.Point(216, 336)
        Me.panel_Logon.Name = "panel_Logon"
        Me.panel_Logon.Size = New System.Drawing.Size(286, 148)
        Me.panel_Logon.TabIndex = 0
        '
        'button_ChangeAdviserActiveStatus
        '
        Me.button_ChangeAdviserActiveStatus.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_ChangeAdviserActiveStatus.AutoSize = True
        Me.button_ChangeAdviserActiveStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_ChangeAdviserActiveStatus.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_ChangeAdviserActiveStatus.Image = CType(resources.GetObject("button_ChangeAdviserActiveStatus.Image"), System.Drawing.Image)
        Me.button_ChangeAdviserActiveStatus.Location = New System.Drawing.Point(255, 16)
        Me.button_ChangeAdviserActiveStatus.Name = "button_ChangeAdviserActiveStatus"
        Me.button_ChangeAdviserActiveStatus.Size = New System.Drawing.Size(25, 22)
        Me.button_ChangeAdviserActiveStatus.TabIndex = 18
        '
        'label_Copyright
        '
        Me.label_Copyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Copyright.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_Copyright.Location = New System.Drawing.Point(0, 128)
        Me.label_Copyright.Name = "label_Copyright"
        Me.label_Copyright.Size = New System.Drawing.Size(292, 16)
        Me.label_Copyright.TabIndex = 8
        Me.label_Copyright.Text = "© Greenfield Agronomics"
        Me.label_Copyright.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(292, 24)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Proprietary Software Application"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'button_NewUser
        '
        Me.button_NewUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_NewUser.Location = New System.Drawing.Point(192, 72)
        Me.button_NewUser.Name = "button_NewUser"
        Me.button_NewUser.Size = New System.Drawing.Size(75, 23)
        Me.button_NewUser.TabIndex = 6
        Me.button_NewUser.Text = "New User"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Password"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "User"
        '
        'button_Cancel
        '
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.Location = New System.Drawing.Point(104, 72)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 5
        Me.button_Cancel.Text = "Cancel"
        '
        'button_OK
        '
        Me.button_OK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_OK.Location = New System.Drawing.Point(24, 72)
        Me.button_OK.Name = "button_OK"
        Me.button_OK.Size = New System.Drawing.Size(75, 23)
        Me.button_OK.TabIndex = 4
        Me.button_OK.Text = "OK"
        '
        'combo_User
        '
        Me.combo_User.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_User.Location = New System.Drawing.Point(64, 16)
        Me.combo_User.Name = "combo_User"
        Me.combo_User.Size = New System.Drawing.Size(185, 21)
        Me.combo_User.TabIndex = 1
        '
        'text_Password
        '
        Me.text_Password.Location = New System.Drawing.Point(64, 40)
        Me.text_Password.Name = "text_Password"
        Me.text_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.text_Password.Size = New System.Drawing.Size(185, 20)
        Me.text_Password.TabIndex = 3
        '
        'label_Version
        '
        Me.label_Version.BackColor = System.Drawing.SystemColors.Control
        Me.label_Version.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Version.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_Version.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label_Version.Location = New System.Drawing.Point(96, 0)
        Me.label_Version.Name = "label_Version"
        Me.label_Version.Size = New System.Drawing.Size(184, 16)
        Me.label_Version.TabIndex = 5
        Me.label_Version.Text = "Version"
        Me.label_Version.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'picture_Brand
        '
        Me.picture_Brand.Location = New System.Drawing.Point(4, 24)
        Me.picture_Brand.Name = "picture_Brand"
        Me.picture_Brand.Size = New System.Drawing.Size(204, 117)
        Me.picture_Brand.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picture_Brand.TabIndex = 1
        Me.picture_Brand.TabStop = False
        '
        'picture_Splash
        '
        Me.picture_Splash.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picture_Splash.Image = CType(resources.GetObject("picture_Splash.Image"), System.Drawing.Image)
        Me.picture_Splash.Location = New System.Drawing.Point(0, 0)
        Me.picture_Splash.Name = "picture_Splash"
        Me.picture_Splash.Size = New System.Drawing.Size(502, 336)
        Me.picture_Splash.TabIndex = 2
        Me.picture_Splash.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Window
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(204, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Service Components supplied by:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panel_Logos
        '
        Me.panel_Logos.BackColor = System.Drawing.SystemColors.Window
        Me.panel_Logos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panel_Logos.Controls.Add(Me.Label3)
        Me.panel_Logos.Controls.Add(Me.picture_Brand)
        Me.panel_Logos.Location = New System.Drawing.Point(0, 336)
        Me.panel_Logos.Name = "panel_Logos"
        Me.panel_Logos.Size = New System.Drawing.Size(216, 148)
        Me.panel_Logos.TabIndex = 4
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
        Me.progress_Update.Location = New System.Drawing.Point(374, 298)
        Me.progress_Update.Name = "progress_Update"
        Me.progress_Update.Size = New System.Drawing.Size(120, 16)
        Me.progress_Update.TabIndex = 31
        Me.progress_Update.TextVisible = True
        Me.progress_Update.Visible = False
        '
        'label_Status
        '
        Me.label_Status.BackColor = System.Drawing.Color.White
        Me.label_Status.Location = New System.Drawing.Point(142, 317)
        Me.label_Status.Name = "label_Status"
        Me.label_Status.Size = New System.Drawing.Size(352, 16)
        Me.label_Status.TabIndex = 32
        Me.label_Status.Text = "Status"
        Me.label_Status.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.label_Status.Visible = False
        '
        'frmLogon
        '
        Me.AcceptButton = Me.button_OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.button_Cancel
        Me.ClientSize = New System.Drawing.Size(504, 486)
        Me.ControlBox = False
        Me.Controls.Add(Me.label_Status)
        Me.Controls.Add(Me.progress_Update)
        Me.Controls.Add(Me.panel_Logos)
        Me.Controls.Add(Me.picture_Splash)
        Me.Controls.Add(Me.panel_Logon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLogon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SoilMate Logon"
        Me.panel_Logon.ResumeLayout(False)
        Me.panel_Logon.PerformLayout()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_Splash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_Logos.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
