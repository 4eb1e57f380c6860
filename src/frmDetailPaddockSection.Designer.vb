<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailPaddockSection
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtPaddockSectionName = New System.Windows.Forms.TextBox
        Me.lblPaddockSectionName = New System.Windows.Forms.Label
        Me.erpDetail = New System.Windows.Forms.ErrorProvider
        Me.combo_Crop = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtArea = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCropOther = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAreaPercent = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtLatitudeGPS = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtLongitudeGPS = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtAltitude = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtGridReference = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCropVariety = New System.Windows.Forms.TextBox
        Me.combo_SoilTexture = New System.Windows.Forms.ComboBox
        Me.label_SoilTexture = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(484, 48)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 21
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(484, 16)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 20
        Me.cmdOK.Text = "&OK"
        '
        'txtPaddockSectionName
        '
        Me.txtPaddockSectionName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPaddockSectionName.Location = New System.Drawing.Point(136, 16)
        Me.txtPaddockSectionName.MaxLength = 100
        Me.txtPaddockSectionName.Name = "txtPaddockSectionName"
        Me.txtPaddockSectionName.Size = New System.Drawing.Size(336, 20)
        Me.txtPaddockSectionName.TabIndex = 0
        Me.txtPaddockSectionName.Text = ""
        '
        'lblPaddockSectionName
        '
        Me.lblPaddockSectionName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaddockSectionName.Location = New System.Drawing.Point(8, 16)
        Me.lblPaddockSectionName.Name = "lblPaddockSectionName"
        Me.lblPaddockSectionName.Size = New System.Drawing.Size(128, 24)
        Me.lblPaddockSectionName.TabIndex = 0
        Me.lblPaddockSectionName.Text = "PaddockSection Name"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'combo_Crop
        '
        Me.combo_Crop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_Crop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_Crop.Location = New System.Drawing.Point(136, 40)
        Me.combo_Crop.Name = "combo_Crop"
        Me.combo_Crop.Size = New System.Drawing.Size(336, 21)
        Me.combo_Crop.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Crop"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 208)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 24)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Area (ha)"
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(136, 208)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(68, 20)
        Me.txtArea.TabIndex = 17
        Me.txtArea.Text = ""
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Crop Other"
        '
        'txtCropOther
        '
        Me.txtCropOther.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCropOther.Location = New System.Drawing.Point(136, 64)
        Me.txtCropOther.MaxLength = 50
        Me.txtCropOther.Name = "txtCropOther"
        Me.txtCropOther.Size = New System.Drawing.Size(336, 20)
        Me.txtCropOther.TabIndex = 5
        Me.txtCropOther.Text = ""
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(8, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 24)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Area (Percent)"
        '
        'txtAreaPercent
        '
        Me.txtAreaPercent.Location = New System.Drawing.Point(136, 232)
        Me.txtAreaPercent.Name = "txtAreaPercent"
        Me.txtAreaPercent.Size = New System.Drawing.Size(68, 20)
        Me.txtAreaPercent.TabIndex = 19
        Me.txtAreaPercent.Text = ""
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(8, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 24)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Latitude GPS"
        '
        'txtLatitudeGPS
        '
        Me.txtLatitudeGPS.Location = New System.Drawing.Point(136, 112)
        Me.txtLatitudeGPS.MaxLength = 20
        Me.txtLatitudeGPS.Name = "txtLatitudeGPS"
        Me.txtLatitudeGPS.Size = New System.Drawing.Size(128, 20)
        Me.txtLatitudeGPS.TabIndex = 9
        Me.txtLatitudeGPS.Text = ""
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(8, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 24)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Longitude GPS"
        '
        'txtLongitudeGPS
        '
        Me.txtLongitudeGPS.Location = New System.Drawing.Point(136, 136)
        Me.txtLongitudeGPS.MaxLength = 20
        Me.txtLongitudeGPS.Name = "txtLongitudeGPS"
        Me.txtLongitudeGPS.Size = New System.Drawing.Size(128, 20)
        Me.txtLongitudeGPS.TabIndex = 11
        Me.txtLongitudeGPS.Text = ""
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(8, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 24)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Altitude"
        '
        'txtAltitude
        '
        Me.txtAltitude.Location = New System.Drawing.Point(136, 160)
        Me.txtAltitude.MaxLength = 20
        Me.txtAltitude.Name = "txtAltitude"
        Me.txtAltitude.Size = New System.Drawing.Size(128, 20)
        Me.txtAltitude.TabIndex = 13
        Me.txtAltitude.Text = ""
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(8, 184)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 24)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Grid Reference"
        '
        'txtGridReference
        '
        Me.txtGridReference.Location = New System.Drawing.Point(136, 184)
        Me.txtGridReference.MaxLength = 20
        Me.txtGridReference.Name = "txtGridReference"
        Me.txtGridReference.Size = New System.Drawing.Size(128, 20)
        Me.txtGridReference.TabIndex = 15
        Me.txtGridReference.Text = ""
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(8, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 24)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Crop Variety"
        '
        'txtCropVariety
        '
        Me.txtCropVariety.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCropVariety.Location = New System.Drawing.Point(136, 88)
        Me.txtCropVariety.MaxLength = 50
        Me.txtCropVariety.Name = "txtCropVariety"
        Me.txtCropVariety.Size = New System.Drawing.Size(336, 20)
        Me.txtCropVariety.TabIndex = 7
        Me.txtCropVariety.Text = ""
        '
        'combo_SoilTexture
        '
        Me.combo_SoilTexture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_SoilTexture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilTexture.Location = New System.Drawing.Point(136, 256)
        Me.combo_SoilTexture.Name = "combo_SoilTexture"
        Me.combo_SoilTexture.Size = New System.Drawing.Size(336, 21)
        Me.combo_SoilTexture.TabIndex = 23
        '
        'label_SoilTexture
        '
        Me.label_SoilTexture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_SoilTexture.Location = New System.Drawing.Point(8, 256)
        Me.label_SoilTexture.Name = "label_SoilTexture"
        Me.label_SoilTexture.Size = New System.Drawing.Size(128, 24)
        Me.label_SoilTexture.TabIndex = 22
        Me.label_SoilTexture.Text = "Soil Texture"
        '
        'frmDetailPaddockSection
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(568, 286)
        Me.Controls.Add(Me.combo_SoilTexture)
        Me.Controls.Add(Me.label_SoilTexture)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtCropVariety)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtGridReference)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtAltitude)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtLongitudeGPS)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLatitudeGPS)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtAreaPercent)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCropOther)
        Me.Controls.Add(Me.combo_Crop)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtArea)
        Me.Controls.Add(Me.lblPaddockSectionName)
        Me.Controls.Add(Me.txtPaddockSectionName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDetailPaddockSection"
        Me.ShowInTaskbar = False
        Me.Text = "PaddockSection detail"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtPaddockSectionName As System.Windows.Forms.TextBox
    Friend WithEvents lblPaddockSectionName As System.Windows.Forms.Label
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAreaPercent As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtLatitudeGPS As System.Windows.Forms.TextBox
    Friend WithEvents txtLongitudeGPS As System.Windows.Forms.TextBox
    Friend WithEvents txtAltitude As System.Windows.Forms.TextBox
    Friend WithEvents txtGridReference As System.Windows.Forms.TextBox
    Friend WithEvents txtCropOther As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCropVariety As System.Windows.Forms.TextBox
    Friend WithEvents combo_Crop As System.Windows.Forms.ComboBox
    Friend WithEvents combo_SoilTexture As System.Windows.Forms.ComboBox
    Friend WithEvents label_SoilTexture As System.Windows.Forms.Label
End Class
