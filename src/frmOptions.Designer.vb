<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.gbxSoilHealthNutrient = New System.Windows.Forms.GroupBox()
        Me.button_SoilHealthNutrientDefaults = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.text_NutrientColour5 = New System.Windows.Forms.TextBox()
        Me.button_NutrientColour5 = New DevComponents.DotNetBar.ButtonX()
        Me.text_SoilHealthColour5 = New System.Windows.Forms.TextBox()
        Me.button_SoilHealthColour5 = New DevComponents.DotNetBar.ButtonX()
        Me.text_NutrientColour4 = New System.Windows.Forms.TextBox()
        Me.button_NutrientColour4 = New DevComponents.DotNetBar.ButtonX()
        Me.text_SoilHealthColour4 = New System.Windows.Forms.TextBox()
        Me.button_SoilHealthColour4 = New DevComponents.DotNetBar.ButtonX()
        Me.text_NutrientColour3 = New System.Windows.Forms.TextBox()
        Me.button_NutrientColour3 = New DevComponents.DotNetBar.ButtonX()
        Me.text_SoilHealthColour3 = New System.Windows.Forms.TextBox()
        Me.button_SoilHealthColour3 = New DevComponents.DotNetBar.ButtonX()
        Me.text_NutrientColour2 = New System.Windows.Forms.TextBox()
        Me.button_NutrientColour2 = New DevComponents.DotNetBar.ButtonX()
        Me.text_SoilHealthColour2 = New System.Windows.Forms.TextBox()
        Me.button_SoilHealthColour2 = New DevComponents.DotNetBar.ButtonX()
        Me.text_NutrientColour1 = New System.Windows.Forms.TextBox()
        Me.button_NutrientColour1 = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.text_SoilHealthColour1 = New System.Windows.Forms.TextBox()
        Me.button_SoilHealthColour1 = New DevComponents.DotNetBar.ButtonX()
        Me.chkSuppressPageNumbers = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.button_SmallMargins = New System.Windows.Forms.Button()
        Me.button_LargeMargins = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTopMargin = New System.Windows.Forms.TextBox()
        Me.txtLeftMargin = New System.Windows.Forms.TextBox()
        Me.txtRightMargin = New System.Windows.Forms.TextBox()
        Me.txtBottomMargin = New System.Windows.Forms.TextBox()
        Me.gbxBarcodes = New System.Windows.Forms.GroupBox()
        Me.chkUseWebService = New System.Windows.Forms.CheckBox()
        Me.gbxToolbarStyle = New System.Windows.Forms.GroupBox()
        Me.chkToolbarTheme = New System.Windows.Forms.CheckBox()
        Me.lblToolbarStyle = New System.Windows.Forms.Label()
        Me.cboToolbarStyle = New System.Windows.Forms.ComboBox()
        Me.gbxReferenceData = New System.Windows.Forms.GroupBox()
        Me.cmdWebUpdate = New System.Windows.Forms.Button()
        Me.cmdLiveUpdate = New System.Windows.Forms.Button()
        Me.chkShowUpdate = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblAdviserBitmap1 = New System.Windows.Forms.Label()
        Me.picAdviserBitmap1 = New System.Windows.Forms.PictureBox()
        Me.buttonBitmapClear1 = New System.Windows.Forms.Button()
        Me.buttonBitmapChange1 = New System.Windows.Forms.Button()
        Me.gbxDealer2 = New System.Windows.Forms.GroupBox()
        Me.picAdviserBitmap2 = New System.Windows.Forms.PictureBox()
        Me.buttonBitmapClear2 = New System.Windows.Forms.Button()
        Me.buttonBitmapChange2 = New System.Windows.Forms.Button()
        Me.lblAdviserBitmap2 = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.errDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl_Main = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.gbxDealer3 = New System.Windows.Forms.GroupBox()
        Me.picAdviserBitmap3 = New System.Windows.Forms.PictureBox()
        Me.buttonBitmapClear3 = New System.Windows.Forms.Button()
        Me.buttonBitmapChange3 = New System.Windows.Forms.Button()
        Me.lblAdviserBitmap3 = New System.Windows.Forms.Label()
        Me.TabItem_AdviserGraphics = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.groupbox_GPS = New System.Windows.Forms.GroupBox()
        Me.button_GPSDefaults = New System.Windows.Forms.Button()
        Me.combo_GPSFormat = New System.Windows.Forms.ComboBox()
        Me.label_GPSFormat = New System.Windows.Forms.Label()
        Me.combo_GPSGrid = New System.Windows.Forms.ComboBox()
        Me.label_GPSGrid = New System.Windows.Forms.Label()
        Me.combo_GPSDatum = New System.Windows.Forms.ComboBox()
        Me.label_GPSDatum = New System.Windows.Forms.Label()
        Me.TabItem_GPS = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabItem_GraphColours = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.button_AnalyteStatusColourDefaults = New System.Windows.Forms.Button()
        Me.text_AnalyteStatusColourP2 = New System.Windows.Forms.TextBox()
        Me.button_AnalyteStatusColourP2 = New DevComponents.DotNetBar.ButtonX()
        Me.text_AnalyteStatusColourP1 = New System.Windows.Forms.TextBox()
        Me.button_AnalyteStatusColourP1 = New DevComponents.DotNetBar.ButtonX()
        Me.text_AnalyteStatusColour0 = New System.Windows.Forms.TextBox()
        Me.button_AnalyteStatusColour0 = New DevComponents.DotNetBar.ButtonX()
        Me.text_AnalyteStatusColourM1 = New System.Windows.Forms.TextBox()
        Me.button_AnalyteStatusColourM1 = New DevComponents.DotNetBar.ButtonX()
        Me.text_AnalyteStatusColourM2 = New System.Windows.Forms.TextBox()
        Me.button_AnalyteStatusColourM2 = New DevComponents.DotNetBar.ButtonX()
        Me.TabItem_AnalyteStatusColours = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TabItem_Printing = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.group_DefaultAdviserFont = New System.Windows.Forms.GroupBox()
        Me.text_DefaultAdviserCommentFont = New System.Windows.Forms.TextBox()
        Me.button_DefaultAdviserCommentFont = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkMaxRecommendations = New System.Windows.Forms.CheckBox()
        Me.TabItem_Advanced = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.gbxSoilHealthNutrient.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbxBarcodes.SuspendLayout()
        Me.gbxToolbarStyle.SuspendLayout()
        Me.gbxReferenceData.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.picAdviserBitmap1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDealer2.SuspendLayout()
        CType(Me.picAdviserBitmap2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Main.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.gbxDealer3.SuspendLayout()
        CType(Me.picAdviserBitmap3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel6.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.groupbox_GPS.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.group_DefaultAdviserFont.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxSoilHealthNutrient
        '
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_SoilHealthNutrientDefaults)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.Label2)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.text_NutrientColour5)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_NutrientColour5)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.text_SoilHealthColour5)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_SoilHealthColour5)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.text_NutrientColour4)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_NutrientColour4)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.text_SoilHealthColour4)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_SoilHealthColour4)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.text_NutrientColour3)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_NutrientColour3)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.text_SoilHealthColour3)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_SoilHealthColour3)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.text_NutrientColour2)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_NutrientColour2)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.text_SoilHealthColour2)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_SoilHealthColour2)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.text_NutrientColour1)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_NutrientColour1)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.Label1)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.text_SoilHealthColour1)
        Me.gbxSoilHealthNutrient.Controls.Add(Me.button_SoilHealthColour1)
        Me.gbxSoilHealthNutrient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxSoilHealthNutrient.Location = New System.Drawing.Point(8, 12)
        Me.gbxSoilHealthNutrient.Name = "gbxSoilHealthNutrient"
        Me.gbxSoilHealthNutrient.Size = New System.Drawing.Size(432, 208)
        Me.gbxSoilHealthNutrient.TabIndex = 2
        Me.gbxSoilHealthNutrient.TabStop = False
        Me.gbxSoilHealthNutrient.Text = "Soil Health/Nutrient Colours"
        '
        'button_SoilHealthNutrientDefaults
        '
        Me.button_SoilHealthNutrientDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_SoilHealthNutrientDefaults.Location = New System.Drawing.Point(336, 176)
        Me.button_SoilHealthNutrientDefaults.Name = "button_SoilHealthNutrientDefaults"
        Me.button_SoilHealthNutrientDefaults.Size = New System.Drawing.Size(80, 24)
        Me.button_SoilHealthNutrientDefaults.TabIndex = 22
        Me.button_SoilHealthNutrientDefaults.Text = "Defaults"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(216, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 23)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Nutrient"
        '
        'text_NutrientColour5
        '
        Me.text_NutrientColour5.Location = New System.Drawing.Point(216, 144)
        Me.text_NutrientColour5.Name = "text_NutrientColour5"
        Me.text_NutrientColour5.ReadOnly = True
        Me.text_NutrientColour5.Size = New System.Drawing.Size(168, 20)
        Me.text_NutrientColour5.TabIndex = 20
        '
        'button_NutrientColour5
        '
        Me.button_NutrientColour5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_NutrientColour5.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_NutrientColour5.Image = CType(resources.GetObject("button_NutrientColour5.Image"), System.Drawing.Image)
        Me.button_NutrientColour5.Location = New System.Drawing.Point(388, 144)
        Me.button_NutrientColour5.Name = "button_NutrientColour5"
        Me.button_NutrientColour5.Size = New System.Drawing.Size(24, 23)
        Me.button_NutrientColour5.TabIndex = 19
        '
        'text_SoilHealthColour5
        '
        Me.text_SoilHealthColour5.Location = New System.Drawing.Point(8, 144)
        Me.text_SoilHealthColour5.Name = "text_SoilHealthColour5"
        Me.text_SoilHealthColour5.ReadOnly = True
        Me.text_SoilHealthColour5.Size = New System.Drawing.Size(168, 20)
        Me.text_SoilHealthColour5.TabIndex = 18
        '
        'button_SoilHealthColour5
        '
        Me.button_SoilHealthColour5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_SoilHealthColour5.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_SoilHealthColour5.Image = CType(resources.GetObject("button_SoilHealthColour5.Image"), System.Drawing.Image)
        Me.button_SoilHealthColour5.Location = New System.Drawing.Point(180, 144)
        Me.button_SoilHealthColour5.Name = "button_SoilHealthColour5"
        Me.button_SoilHealthColour5.Size = New System.Drawing.Size(24, 23)
        Me.button_SoilHealthColour5.TabIndex = 17
        '
        'text_NutrientColour4
        '
        Me.text_NutrientColour4.Location = New System.Drawing.Point(216, 120)
        Me.text_NutrientColour4.Name = "text_NutrientColour4"
        Me.text_NutrientColour4.ReadOnly = True
        Me.text_NutrientColour4.Size = New System.Drawing.Size(168, 20)
        Me.text_NutrientColour4.TabIndex = 16
        '
        'button_NutrientColour4
        '
        Me.button_NutrientColour4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_NutrientColour4.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_NutrientColour4.Image = CType(resources.GetObject("button_NutrientColour4.Image"), System.Drawing.Image)
        Me.button_NutrientColour4.Location = New System.Drawing.Point(388, 120)
        Me.button_NutrientColour4.Name = "button_NutrientColour4"
        Me.button_NutrientColour4.Size = New System.Drawing.Size(24, 23)
        Me.button_NutrientColour4.TabIndex = 15
        '
        'text_SoilHealthColour4
        '
        Me.text_SoilHealthColour4.Location = New System.Drawing.Point(8, 120)
        Me.text_SoilHealthColour4.Name = "text_SoilHealthColour4"
        Me.text_SoilHealthColour4.ReadOnly = True
        Me.text_SoilHealthColour4.Size = New System.Drawing.Size(168, 20)
        Me.text_SoilHealthColour4.TabIndex = 14
        '
        'button_SoilHealthColour4
        '
        Me.button_SoilHealthColour4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_SoilHealthColour4.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_SoilHealthColour4.Image = CType(resources.GetObject("button_SoilHealthColour4.Image"), System.Drawing.Image)
        Me.button_SoilHealthColour4.Location = New System.Drawing.Point(180, 120)
        Me.button_SoilHealthColour4.Name = "button_SoilHealthColour4"
        Me.button_SoilHealthColour4.Size = New System.Drawing.Size(24, 23)
        Me.button_SoilHealthColour4.TabIndex = 13
        '
        'text_NutrientColour3
        '
        Me.text_NutrientColour3.Location = New System.Drawing.Point(216, 96)
        Me.text_NutrientColour3.Name = "text_NutrientColour3"
        Me.text_NutrientColour3.ReadOnly = True
        Me.text_NutrientColour3.Size = New System.Drawing.Size(168, 20)
        Me.text_NutrientColour3.TabIndex = 12
        '
        'button_NutrientColour3
        '
        Me.button_NutrientColour3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_NutrientColour3.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_NutrientColour3.Image = CType(resources.GetObject("button_NutrientColour3.Image"), System.Drawing.Image)
        Me.button_NutrientColour3.Location = New System.Drawing.Point(388, 96)
        Me.button_NutrientColour3.Name = "button_NutrientColour3"
        Me.button_NutrientColour3.Size = New System.Drawing.Size(24, 23)
        Me.button_NutrientColour3.TabIndex = 11
        '
        'text_SoilHealthColour3
        '
        Me.text_SoilHealthColour3.Location = New System.Drawing.Point(8, 96)
        Me.text_SoilHealthColour3.Name = "text_SoilHealthColour3"
        Me.text_SoilHealthColour3.ReadOnly = True
        Me.text_SoilHealthColour3.Size = New System.Drawing.Size(168, 20)
        Me.text_SoilHealthColour3.TabIndex = 10
        '
        'button_SoilHealthColour3
        '
        Me.button_SoilHealthColour3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_SoilHealthColour3.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_SoilHealthColour3.Image = CType(resources.GetObject("button_SoilHealthColour3.Image"), System.Drawing.Image)
        Me.button_SoilHealthColour3.Location = New System.Drawing.Point(180, 96)
        Me.button_SoilHealthColour3.Name = "button_SoilHealthColour3"
        Me.button_SoilHealthColour3.Size = New System.Drawing.Size(24, 23)
        Me.button_SoilHealthColour3.TabIndex = 9
        '
        'text_NutrientColour2
        '
        Me.text_NutrientColour2.Location = New System.Drawing.Point(216, 72)
        Me.text_NutrientColour2.Name = "text_NutrientColour2"
        Me.text_NutrientColour2.ReadOnly = True
        Me.text_NutrientColour2.Size = New System.Drawing.Size(168, 20)
        Me.text_NutrientColour2.TabIndex = 8
        '
        'button_NutrientColour2
        '
        Me.button_NutrientColour2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_NutrientColour2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_NutrientColour2.Image = CType(resources.GetObject("button_NutrientColour2.Image"), System.Drawing.Image)
        Me.button_NutrientColour2.Location = New System.Drawing.Point(388, 72)
        Me.button_NutrientColour2.Name = "button_NutrientColour2"
        Me.button_NutrientColour2.Size = New System.Drawing.Size(24, 23)
        Me.button_NutrientColour2.TabIndex = 7
        '
        'text_SoilHealthColour2
        '
        Me.text_SoilHealthColour2.Location = New System.Drawing.Point(8, 72)
        Me.text_SoilHealthColour2.Name = "text_SoilHealthColour2"
        Me.text_SoilHealthColour2.ReadOnly = True
        Me.text_SoilHealthColour2.Size = New System.Drawing.Size(168, 20)
        Me.text_SoilHealthColour2.TabIndex = 6
        '
        'button_SoilHealthColour2
        '
        Me.button_SoilHealthColour2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_SoilHealthColour2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_SoilHealthColour2.Image = CType(resources.GetObject("button_SoilHealthColour2.Image"), System.Drawing.Image)
        Me.button_SoilHealthColour2.Location = New System.Drawing.Point(180, 72)
        Me.button_SoilHealthColour2.Name = "button_SoilHealthColour2"
        Me.button_SoilHealthColour2.Size = New System.Drawing.Size(24, 23)
        Me.button_SoilHealthColour2.TabIndex = 5
        '
        'text_NutrientColour1
        '
        Me.text_NutrientColour1.Location = New System.Drawing.Point(216, 48)
        Me.text_NutrientColour1.Name = "text_NutrientColour1"
        Me.text_NutrientColour1.ReadOnly = True
        Me.text_NutrientColour1.Size = New System.Drawing.Size(168, 20)
        Me.text_NutrientColour1.TabIndex = 4
        '
        'button_NutrientColour1
        '
        Me.button_NutrientColour1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_NutrientColour1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_NutrientColour1.Image = CType(resources.GetObject("button_NutrientColour1.Image"), System.Drawing.Image)
        Me.button_NutrientColour1.Location = New System.Drawing.Point(388, 48)
        Me.button_NutrientColour1.Name = "button_NutrientColour1"
        Me.button_NutrientColour1.Size = New System.Drawing.Size(24, 23)
        Me.button_NutrientColour1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Soil Health"
        '
        'text_SoilHealthColour1
        '
        Me.text_SoilHealthColour1.Location = New System.Drawing.Point(8, 48)
        Me.text_SoilHealthColour1.Name = "text_SoilHealthColour1"
        Me.text_SoilHealthColour1.ReadOnly = True
        Me.text_SoilHealthColour1.Size = New System.Drawing.Size(168, 20)
        Me.text_SoilHealthColour1.TabIndex = 1
        '
        'button_SoilHealthColour1
        '
        Me.button_SoilHealthColour1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_SoilHealthColour1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_SoilHealthColour1.Image = CType(resources.GetObject("button_SoilHealthColour1.Image"), System.Drawing.Image)
        Me.button_SoilHealthColour1.Location = New System.Drawing.Point(180, 48)
        Me.button_SoilHealthColour1.Name = "button_SoilHealthColour1"
        Me.button_SoilHealthColour1.Size = New System.Drawing.Size(24, 23)
        Me.button_SoilHealthColour1.TabIndex = 0
        '
        'chkSuppressPageNumbers
        '
        Me.chkSuppressPageNumbers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSuppressPageNumbers.Location = New System.Drawing.Point(8, 164)
        Me.chkSuppressPageNumbers.Name = "chkSuppressPageNumbers"
        Me.chkSuppressPageNumbers.Size = New System.Drawing.Size(216, 16)
        Me.chkSuppressPageNumbers.TabIndex = 3
        Me.chkSuppressPageNumbers.Text = "Suppress Page Numbers in Reports"
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Label8.Location = New System.Drawing.Point(8, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(336, 16)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Values must be between 0 and 99."
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Location = New System.Drawing.Point(8, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(416, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Please enter Margin values for reports. Values are in millimetres."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.button_SmallMargins)
        Me.GroupBox1.Controls.Add(Me.button_LargeMargins)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtTopMargin)
        Me.GroupBox1.Controls.Add(Me.txtLeftMargin)
        Me.GroupBox1.Controls.Add(Me.txtRightMargin)
        Me.GroupBox1.Controls.Add(Me.txtBottomMargin)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(392, 96)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Margins (millimetres)"
        '
        'button_SmallMargins
        '
        Me.button_SmallMargins.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_SmallMargins.Location = New System.Drawing.Point(274, 22)
        Me.button_SmallMargins.Name = "button_SmallMargins"
        Me.button_SmallMargins.Size = New System.Drawing.Size(104, 23)
        Me.button_SmallMargins.TabIndex = 8
        Me.button_SmallMargins.Text = "Minimum Margins"
        '
        'button_LargeMargins
        '
        Me.button_LargeMargins.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LargeMargins.Location = New System.Drawing.Point(274, 54)
        Me.button_LargeMargins.Name = "button_LargeMargins"
        Me.button_LargeMargins.Size = New System.Drawing.Size(104, 23)
        Me.button_LargeMargins.TabIndex = 9
        Me.button_LargeMargins.Text = "Large Margins"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(16, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Left: "
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(152, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Right: "
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(16, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Top: "
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(152, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Bottom: "
        '
        'txtTopMargin
        '
        Me.txtTopMargin.Location = New System.Drawing.Point(64, 24)
        Me.txtTopMargin.MaxLength = 2
        Me.txtTopMargin.Name = "txtTopMargin"
        Me.txtTopMargin.Size = New System.Drawing.Size(56, 20)
        Me.txtTopMargin.TabIndex = 1
        Me.txtTopMargin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeftMargin
        '
        Me.txtLeftMargin.Location = New System.Drawing.Point(64, 56)
        Me.txtLeftMargin.MaxLength = 2
        Me.txtLeftMargin.Name = "txtLeftMargin"
        Me.txtLeftMargin.Size = New System.Drawing.Size(56, 20)
        Me.txtLeftMargin.TabIndex = 5
        Me.txtLeftMargin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRightMargin
        '
        Me.txtRightMargin.Location = New System.Drawing.Point(208, 56)
        Me.txtRightMargin.MaxLength = 2
        Me.txtRightMargin.Name = "txtRightMargin"
        Me.txtRightMargin.Size = New System.Drawing.Size(56, 20)
        Me.txtRightMargin.TabIndex = 7
        Me.txtRightMargin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBottomMargin
        '
        Me.txtBottomMargin.Location = New System.Drawing.Point(208, 24)
        Me.txtBottomMargin.MaxLength = 2
        Me.txtBottomMargin.Name = "txtBottomMargin"
        Me.txtBottomMargin.Size = New System.Drawing.Size(56, 20)
        Me.txtBottomMargin.TabIndex = 3
        Me.txtBottomMargin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gbxBarcodes
        '
        Me.gbxBarcodes.Controls.Add(Me.chkUseWebService)
        Me.gbxBarcodes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxBarcodes.Location = New System.Drawing.Point(8, 144)
        Me.gbxBarcodes.Name = "gbxBarcodes"
        Me.gbxBarcodes.Size = New System.Drawing.Size(144, 72)
        Me.gbxBarcodes.TabIndex = 4
        Me.gbxBarcodes.TabStop = False
        Me.gbxBarcodes.Text = "Barcode Settings"
        '
        'chkUseWebService
        '
        Me.chkUseWebService.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseWebService.Location = New System.Drawing.Point(16, 32)
        Me.chkUseWebService.Name = "chkUseWebService"
        Me.chkUseWebService.Size = New System.Drawing.Size(112, 24)
        Me.chkUseWebService.TabIndex = 0
        Me.chkUseWebService.Text = "Use Web Service"
        '
        'gbxToolbarStyle
        '
        Me.gbxToolbarStyle.Controls.Add(Me.chkToolbarTheme)
        Me.gbxToolbarStyle.Controls.Add(Me.lblToolbarStyle)
        Me.gbxToolbarStyle.Controls.Add(Me.cboToolbarStyle)
        Me.gbxToolbarStyle.Enabled = False
        Me.gbxToolbarStyle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxToolbarStyle.Location = New System.Drawing.Point(156, 8)
        Me.gbxToolbarStyle.Name = "gbxToolbarStyle"
        Me.gbxToolbarStyle.Size = New System.Drawing.Size(280, 128)
        Me.gbxToolbarStyle.TabIndex = 3
        Me.gbxToolbarStyle.TabStop = False
        Me.gbxToolbarStyle.Text = "Toolbar Style"
        '
        'chkToolbarTheme
        '
        Me.chkToolbarTheme.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkToolbarTheme.Location = New System.Drawing.Point(8, 56)
        Me.chkToolbarTheme.Name = "chkToolbarTheme"
        Me.chkToolbarTheme.Size = New System.Drawing.Size(128, 24)
        Me.chkToolbarTheme.TabIndex = 2
        Me.chkToolbarTheme.Text = "Enable Themes"
        '
        'lblToolbarStyle
        '
        Me.lblToolbarStyle.Location = New System.Drawing.Point(8, 24)
        Me.lblToolbarStyle.Name = "lblToolbarStyle"
        Me.lblToolbarStyle.Size = New System.Drawing.Size(48, 23)
        Me.lblToolbarStyle.TabIndex = 1
        Me.lblToolbarStyle.Text = "Style"
        '
        'cboToolbarStyle
        '
        Me.cboToolbarStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboToolbarStyle.Location = New System.Drawing.Point(72, 24)
        Me.cboToolbarStyle.Name = "cboToolbarStyle"
        Me.cboToolbarStyle.Size = New System.Drawing.Size(200, 21)
        Me.cboToolbarStyle.TabIndex = 0
        '
        'gbxReferenceData
        '
        Me.gbxReferenceData.Controls.Add(Me.cmdWebUpdate)
        Me.gbxReferenceData.Controls.Add(Me.cmdLiveUpdate)
        Me.gbxReferenceData.Controls.Add(Me.chkShowUpdate)
        Me.gbxReferenceData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxReferenceData.Location = New System.Drawing.Point(8, 8)
        Me.gbxReferenceData.Name = "gbxReferenceData"
        Me.gbxReferenceData.Size = New System.Drawing.Size(144, 128)
        Me.gbxReferenceData.TabIndex = 2
        Me.gbxReferenceData.TabStop = False
        Me.gbxReferenceData.Text = "Reference Data Updates"
        '
        'cmdWebUpdate
        '
        Me.cmdWebUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdWebUpdate.Location = New System.Drawing.Point(32, 56)
        Me.cmdWebUpdate.Name = "cmdWebUpdate"
        Me.cmdWebUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdWebUpdate.TabIndex = 1
        Me.cmdWebUpdate.Text = "Web Update"
        '
        'cmdLiveUpdate
        '
        Me.cmdLiveUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdLiveUpdate.Location = New System.Drawing.Point(32, 24)
        Me.cmdLiveUpdate.Name = "cmdLiveUpdate"
        Me.cmdLiveUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdLiveUpdate.TabIndex = 0
        Me.cmdLiveUpdate.Text = "Live Update"
        Me.cmdLiveUpdate.Visible = False
        '
        'chkShowUpdate
        '
        Me.chkShowUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowUpdate.Location = New System.Drawing.Point(16, 88)
        Me.chkShowUpdate.Name = "chkShowUpdate"
        Me.chkShowUpdate.Size = New System.Drawing.Size(120, 24)
        Me.chkShowUpdate.TabIndex = 3
        Me.chkShowUpdate.Text = "Show Update Menu"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblAdviserBitmap1)
        Me.GroupBox2.Controls.Add(Me.picAdviserBitmap1)
        Me.GroupBox2.Controls.Add(Me.buttonBitmapClear1)
        Me.GroupBox2.Controls.Add(Me.buttonBitmapChange1)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(432, 128)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dealer Bitmap 1"
        '
        'lblAdviserBitmap1
        '
        Me.lblAdviserBitmap1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdviserBitmap1.Location = New System.Drawing.Point(8, 96)
        Me.lblAdviserBitmap1.Name = "lblAdviserBitmap1"
        Me.lblAdviserBitmap1.Size = New System.Drawing.Size(80, 23)
        Me.lblAdviserBitmap1.TabIndex = 2
        '
        'picAdviserBitmap1
        '
        Me.picAdviserBitmap1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picAdviserBitmap1.Location = New System.Drawing.Point(96, 19)
        Me.picAdviserBitmap1.Name = "picAdviserBitmap1"
        Me.picAdviserBitmap1.Size = New System.Drawing.Size(328, 101)
        Me.picAdviserBitmap1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAdviserBitmap1.TabIndex = 2
        Me.picAdviserBitmap1.TabStop = False
        '
        'buttonBitmapClear1
        '
        Me.buttonBitmapClear1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonBitmapClear1.Location = New System.Drawing.Point(8, 64)
        Me.buttonBitmapClear1.Name = "buttonBitmapClear1"
        Me.buttonBitmapClear1.Size = New System.Drawing.Size(75, 23)
        Me.buttonBitmapClear1.TabIndex = 1
        Me.buttonBitmapClear1.Text = "Clear"
        '
        'buttonBitmapChange1
        '
        Me.buttonBitmapChange1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonBitmapChange1.Location = New System.Drawing.Point(8, 24)
        Me.buttonBitmapChange1.Name = "buttonBitmapChange1"
        Me.buttonBitmapChange1.Size = New System.Drawing.Size(75, 23)
        Me.buttonBitmapChange1.TabIndex = 0
        Me.buttonBitmapChange1.Text = "Change"
        '
        'gbxDealer2
        '
        Me.gbxDealer2.Controls.Add(Me.picAdviserBitmap2)
        Me.gbxDealer2.Controls.Add(Me.buttonBitmapClear2)
        Me.gbxDealer2.Controls.Add(Me.buttonBitmapChange2)
        Me.gbxDealer2.Controls.Add(Me.lblAdviserBitmap2)
        Me.gbxDealer2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxDealer2.Location = New System.Drawing.Point(8, 160)
        Me.gbxDealer2.Name = "gbxDealer2"
        Me.gbxDealer2.Size = New System.Drawing.Size(432, 128)
        Me.gbxDealer2.TabIndex = 1
        Me.gbxDealer2.TabStop = False
        Me.gbxDealer2.Text = "Dealer Bitmap 2"
        '
        'picAdviserBitmap2
        '
        Me.picAdviserBitmap2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picAdviserBitmap2.Location = New System.Drawing.Point(96, 19)
        Me.picAdviserBitmap2.Name = "picAdviserBitmap2"
        Me.picAdviserBitmap2.Size = New System.Drawing.Size(328, 101)
        Me.picAdviserBitmap2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAdviserBitmap2.TabIndex = 2
        Me.picAdviserBitmap2.TabStop = False
        '
        'buttonBitmapClear2
        '
        Me.buttonBitmapClear2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonBitmapClear2.Location = New System.Drawing.Point(8, 64)
        Me.buttonBitmapClear2.Name = "buttonBitmapClear2"
        Me.buttonBitmapClear2.Size = New System.Drawing.Size(75, 23)
        Me.buttonBitmapClear2.TabIndex = 1
        Me.buttonBitmapClear2.Text = "Clear"
        '
        'buttonBitmapChange2
        '
        Me.buttonBitmapChange2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonBitmapChange2.Location = New System.Drawing.Point(8, 24)
        Me.buttonBitmapChange2.Name = "buttonBitmapChange2"
        Me.buttonBitmapChange2.Size = New System.Drawing.Size(75, 23)
        Me.buttonBitmapChange2.TabIndex = 0
        Me.buttonBitmapChange2.Text = "Change"
        '
        'lblAdviserBitmap2
        '
        Me.lblAdviserBitmap2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdviserBitmap2.Location = New System.Drawing.Point(8, 96)
        Me.lblAdviserBitmap2.Name = "lblAdviserBitmap2"
        Me.lblAdviserBitmap2.Size = New System.Drawing.Size(80, 23)
        Me.lblAdviserBitmap2.TabIndex = 2
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(560, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(560, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'errDetail
        '
        Me.errDetail.ContainerControl = Me
        '
        'TabControl_Main
        '
        Me.TabControl_Main.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_Main.CanReorderTabs = False
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel3)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel4)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel6)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel5)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 0
        Me.TabControl_Main.Size = New System.Drawing.Size(548, 336)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_Main.TabIndex = 6
        Me.TabControl_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Main.Tabs.Add(Me.TabItem_GraphColours)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_AnalyteStatusColours)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Printing)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Advanced)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_AdviserGraphics)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_GPS)
        Me.TabControl_Main.Text = "TabControl1"
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.Panel4)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(548, 311)
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel4.Style.GradientAngle = 90
        Me.TabControlPanel4.TabIndex = 4
        Me.TabControlPanel4.TabItem = Me.TabItem_AdviserGraphics
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.Controls.Add(Me.gbxDealer3)
        Me.Panel4.Controls.Add(Me.GroupBox2)
        Me.Panel4.Controls.Add(Me.gbxDealer2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(546, 309)
        Me.Panel4.TabIndex = 1
        '
        'gbxDealer3
        '
        Me.gbxDealer3.Controls.Add(Me.picAdviserBitmap3)
        Me.gbxDealer3.Controls.Add(Me.buttonBitmapClear3)
        Me.gbxDealer3.Controls.Add(Me.buttonBitmapChange3)
        Me.gbxDealer3.Controls.Add(Me.lblAdviserBitmap3)
        Me.gbxDealer3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxDealer3.Location = New System.Drawing.Point(8, 312)
        Me.gbxDealer3.Name = "gbxDealer3"
        Me.gbxDealer3.Size = New System.Drawing.Size(432, 128)
        Me.gbxDealer3.TabIndex = 3
        Me.gbxDealer3.TabStop = False
        Me.gbxDealer3.Text = "Dealer Bitmap 3"
        '
        'picAdviserBitmap3
        '
        Me.picAdviserBitmap3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picAdviserBitmap3.Location = New System.Drawing.Point(96, 19)
        Me.picAdviserBitmap3.Name = "picAdviserBitmap3"
        Me.picAdviserBitmap3.Size = New System.Drawing.Size(328, 101)
        Me.picAdviserBitmap3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAdviserBitmap3.TabIndex = 2
        Me.picAdviserBitmap3.TabStop = False
        '
        'buttonBitmapClear3
        '
        Me.buttonBitmapClear3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonBitmapClear3.Location = New System.Drawing.Point(8, 64)
        Me.buttonBitmapClear3.Name = "buttonBitmapClear3"
        Me.buttonBitmapClear3.Size = New System.Drawing.Size(75, 23)
        Me.buttonBitmapClear3.TabIndex = 1
        Me.buttonBitmapClear3.Text = "Clear"
        '
        'buttonBitmapChange3
        '
        Me.buttonBitmapChange3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonBitmapChange3.Location = New System.Drawing.Point(8, 24)
        Me.buttonBitmapChange3.Name = "buttonBitmapChange3"
        Me.buttonBitmapChange3.Size = New System.Drawing.Size(75, 23)
        Me.buttonBitmapChange3.TabIndex = 0
        Me.buttonBitmapChange3.Text = "Change"
        '
        'lblAdviserBitmap3
        '
        Me.lblAdviserBitmap3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdviserBitmap3.Location = New System.Drawing.Point(8, 96)
        Me.lblAdviserBitmap3.Name = "lblAdviserBitmap3"
        Me.lblAdviserBitmap3.Size = New System.Drawing.Size(80, 23)
        Me.lblAdviserBitmap3.TabIndex = 2
        '
        'TabItem_AdviserGraphics
        '
        Me.TabItem_AdviserGraphics.AttachedControl = Me.TabControlPanel4
        Me.TabItem_AdviserGraphics.Name = "TabItem_AdviserGraphics"
        Me.TabItem_AdviserGraphics.Text = "Adviser Graphics"
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.Controls.Add(Me.Panel6)
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(548, 311)
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel6.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.Style.GradientAngle = 90
        Me.TabControlPanel6.TabIndex = 6
        Me.TabControlPanel6.TabItem = Me.TabItem_GPS
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.groupbox_GPS)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(546, 309)
        Me.Panel6.TabIndex = 0
        '
        'groupbox_GPS
        '
        Me.groupbox_GPS.Controls.Add(Me.button_GPSDefaults)
        Me.groupbox_GPS.Controls.Add(Me.combo_GPSFormat)
        Me.groupbox_GPS.Controls.Add(Me.label_GPSFormat)
        Me.groupbox_GPS.Controls.Add(Me.combo_GPSGrid)
        Me.groupbox_GPS.Controls.Add(Me.label_GPSGrid)
        Me.groupbox_GPS.Controls.Add(Me.combo_GPSDatum)
        Me.groupbox_GPS.Controls.Add(Me.label_GPSDatum)
        Me.groupbox_GPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.groupbox_GPS.Location = New System.Drawing.Point(12, 12)
        Me.groupbox_GPS.Name = "groupbox_GPS"
        Me.groupbox_GPS.Size = New System.Drawing.Size(276, 128)
        Me.groupbox_GPS.TabIndex = 0
        Me.groupbox_GPS.TabStop = False
        Me.groupbox_GPS.Text = "Default GPS Coordinate System"
        '
        'button_GPSDefaults
        '
        Me.button_GPSDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_GPSDefaults.Location = New System.Drawing.Point(184, 96)
        Me.button_GPSDefaults.Name = "button_GPSDefaults"
        Me.button_GPSDefaults.Size = New System.Drawing.Size(80, 24)
        Me.button_GPSDefaults.TabIndex = 7
        Me.button_GPSDefaults.Text = "Defaults"
        '
        'combo_GPSFormat
        '
        Me.combo_GPSFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_GPSFormat.Location = New System.Drawing.Point(64, 20)
        Me.combo_GPSFormat.Name = "combo_GPSFormat"
        Me.combo_GPSFormat.Size = New System.Drawing.Size(200, 21)
        Me.combo_GPSFormat.TabIndex = 2
        '
        'label_GPSFormat
        '
        Me.label_GPSFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GPSFormat.Location = New System.Drawing.Point(12, 20)
        Me.label_GPSFormat.Name = "label_GPSFormat"
        Me.label_GPSFormat.Size = New System.Drawing.Size(48, 23)
        Me.label_GPSFormat.TabIndex = 1
        Me.label_GPSFormat.Text = "Format"
        '
        'combo_GPSGrid
        '
        Me.combo_GPSGrid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_GPSGrid.Location = New System.Drawing.Point(64, 68)
        Me.combo_GPSGrid.Name = "combo_GPSGrid"
        Me.combo_GPSGrid.Size = New System.Drawing.Size(200, 21)
        Me.combo_GPSGrid.TabIndex = 6
        '
        'label_GPSGrid
        '
        Me.label_GPSGrid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GPSGrid.Location = New System.Drawing.Point(12, 68)
        Me.label_GPSGrid.Name = "label_GPSGrid"
        Me.label_GPSGrid.Size = New System.Drawing.Size(48, 23)
        Me.label_GPSGrid.TabIndex = 5
        Me.label_GPSGrid.Text = "Grid"
        '
        'combo_GPSDatum
        '
        Me.combo_GPSDatum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_GPSDatum.Location = New System.Drawing.Point(64, 44)
        Me.combo_GPSDatum.Name = "combo_GPSDatum"
        Me.combo_GPSDatum.Size = New System.Drawing.Size(200, 21)
        Me.combo_GPSDatum.TabIndex = 4
        '
        'label_GPSDatum
        '
        Me.label_GPSDatum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GPSDatum.Location = New System.Drawing.Point(12, 44)
        Me.label_GPSDatum.Name = "label_GPSDatum"
        Me.label_GPSDatum.Size = New System.Drawing.Size(48, 23)
        Me.label_GPSDatum.TabIndex = 3
        Me.label_GPSDatum.Text = "Datum"
        '
        'TabItem_GPS
        '
        Me.TabItem_GPS.AttachedControl = Me.TabControlPanel6
        Me.TabItem_GPS.Name = "TabItem_GPS"
        Me.TabItem_GPS.Text = "GPS Coordinates"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.Panel1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(548, 311)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.TabItem_GraphColours
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gbxSoilHealthNutrient)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(546, 309)
        Me.Panel1.TabIndex = 0
        '
        'TabItem_GraphColours
        '
        Me.TabItem_GraphColours.AttachedControl = Me.TabControlPanel1
        Me.TabItem_GraphColours.Name = "TabItem_GraphColours"
        Me.TabItem_GraphColours.Text = "Graph Colours"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.Panel5)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(548, 311)
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel5.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel5.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel5.Style.GradientAngle = 90
        Me.TabControlPanel5.TabIndex = 5
        Me.TabControlPanel5.TabItem = Me.TabItem_AnalyteStatusColours
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.GroupBox3)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(1, 1)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(546, 309)
        Me.Panel5.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.button_AnalyteStatusColourDefaults)
        Me.GroupBox3.Controls.Add(Me.text_AnalyteStatusColourP2)
        Me.GroupBox3.Controls.Add(Me.button_AnalyteStatusColourP2)
        Me.GroupBox3.Controls.Add(Me.text_AnalyteStatusColourP1)
        Me.GroupBox3.Controls.Add(Me.button_AnalyteStatusColourP1)
        Me.GroupBox3.Controls.Add(Me.text_AnalyteStatusColour0)
        Me.GroupBox3.Controls.Add(Me.button_AnalyteStatusColour0)
        Me.GroupBox3.Controls.Add(Me.text_AnalyteStatusColourM1)
        Me.GroupBox3.Controls.Add(Me.button_AnalyteStatusColourM1)
        Me.GroupBox3.Controls.Add(Me.text_AnalyteStatusColourM2)
        Me.GroupBox3.Controls.Add(Me.button_AnalyteStatusColourM2)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(432, 184)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Analyte Status Colours"
        '
        'button_AnalyteStatusColourDefaults
        '
        Me.button_AnalyteStatusColourDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_AnalyteStatusColourDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_AnalyteStatusColourDefaults.Location = New System.Drawing.Point(344, 148)
        Me.button_AnalyteStatusColourDefaults.Name = "button_AnalyteStatusColourDefaults"
        Me.button_AnalyteStatusColourDefaults.Size = New System.Drawing.Size(80, 24)
        Me.button_AnalyteStatusColourDefaults.TabIndex = 22
        Me.button_AnalyteStatusColourDefaults.Text = "Defaults"
        '
        'text_AnalyteStatusColourP2
        '
        Me.text_AnalyteStatusColourP2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_AnalyteStatusColourP2.Location = New System.Drawing.Point(8, 116)
        Me.text_AnalyteStatusColourP2.Name = "text_AnalyteStatusColourP2"
        Me.text_AnalyteStatusColourP2.ReadOnly = True
        Me.text_AnalyteStatusColourP2.Size = New System.Drawing.Size(388, 20)
        Me.text_AnalyteStatusColourP2.TabIndex = 18
        '
        'button_AnalyteStatusColourP2
        '
        Me.button_AnalyteStatusColourP2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_AnalyteStatusColourP2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_AnalyteStatusColourP2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_AnalyteStatusColourP2.Image = CType(resources.GetObject("button_AnalyteStatusColourP2.Image"), System.Drawing.Image)
        Me.button_AnalyteStatusColourP2.Location = New System.Drawing.Point(400, 116)
        Me.button_AnalyteStatusColourP2.Name = "button_AnalyteStatusColourP2"
        Me.button_AnalyteStatusColourP2.Size = New System.Drawing.Size(24, 23)
        Me.button_AnalyteStatusColourP2.TabIndex = 17
        '
        'text_AnalyteStatusColourP1
        '
        Me.text_AnalyteStatusColourP1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_AnalyteStatusColourP1.Location = New System.Drawing.Point(8, 92)
        Me.text_AnalyteStatusColourP1.Name = "text_AnalyteStatusColourP1"
        Me.text_AnalyteStatusColourP1.ReadOnly = True
        Me.text_AnalyteStatusColourP1.Size = New System.Drawing.Size(388, 20)
        Me.text_AnalyteStatusColourP1.TabIndex = 14
        '
        'button_AnalyteStatusColourP1
        '
        Me.button_AnalyteStatusColourP1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_AnalyteStatusColourP1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_AnalyteStatusColourP1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_AnalyteStatusColourP1.Image = CType(resources.GetObject("button_AnalyteStatusColourP1.Image"), System.Drawing.Image)
        Me.button_AnalyteStatusColourP1.Location = New System.Drawing.Point(400, 92)
        Me.button_AnalyteStatusColourP1.Name = "button_AnalyteStatusColourP1"
        Me.button_AnalyteStatusColourP1.Size = New System.Drawing.Size(24, 23)
        Me.button_AnalyteStatusColourP1.TabIndex = 13
        '
        'text_AnalyteStatusColour0
        '
        Me.text_AnalyteStatusColour0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_AnalyteStatusColour0.Location = New System.Drawing.Point(8, 68)
        Me.text_AnalyteStatusColour0.Name = "text_AnalyteStatusColour0"
        Me.text_AnalyteStatusColour0.ReadOnly = True
        Me.text_AnalyteStatusColour0.Size = New System.Drawing.Size(388, 20)
        Me.text_AnalyteStatusColour0.TabIndex = 10
        '
        'button_AnalyteStatusColour0
        '
        Me.button_AnalyteStatusColour0.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_AnalyteStatusColour0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_AnalyteStatusColour0.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_AnalyteStatusColour0.Image = CType(resources.GetObject("button_AnalyteStatusColour0.Image"), System.Drawing.Image)
        Me.button_AnalyteStatusColour0.Location = New System.Drawing.Point(400, 68)
        Me.button_AnalyteStatusColour0.Name = "button_AnalyteStatusColour0"
        Me.button_AnalyteStatusColour0.Size = New System.Drawing.Size(24, 23)
        Me.button_AnalyteStatusColour0.TabIndex = 9
        '
        'text_AnalyteStatusColourM1
        '
        Me.text_AnalyteStatusColourM1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_AnalyteStatusColourM1.Location = New System.Drawing.Point(8, 44)
        Me.text_AnalyteStatusColourM1.Name = "text_AnalyteStatusColourM1"
        Me.text_AnalyteStatusColourM1.ReadOnly = True
        Me.text_AnalyteStatusColourM1.Size = New System.Drawing.Size(388, 20)
        Me.text_AnalyteStatusColourM1.TabIndex = 6
        '
        'button_AnalyteStatusColourM1
        '
        Me.button_AnalyteStatusColourM1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_AnalyteStatusColourM1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_AnalyteStatusColourM1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_AnalyteStatusColourM1.Image = CType(resources.GetObject("button_AnalyteStatusColourM1.Image"), System.Drawing.Image)
        Me.button_AnalyteStatusColourM1.Location = New System.Drawing.Point(400, 44)
        Me.button_AnalyteStatusColourM1.Name = "button_AnalyteStatusColourM1"
        Me.button_AnalyteStatusColourM1.Size = New System.Drawing.Size(24, 23)
        Me.button_AnalyteStatusColourM1.TabIndex = 5
        '
        'text_AnalyteStatusColourM2
        '
        Me.text_AnalyteStatusColourM2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_AnalyteStatusColourM2.Location = New System.Drawing.Point(8, 20)
        Me.text_AnalyteStatusColourM2.Name = "text_AnalyteStatusColourM2"
        Me.text_AnalyteStatusColourM2.ReadOnly = True
        Me.text_AnalyteStatusColourM2.Size = New System.Drawing.Size(388, 20)
        Me.text_AnalyteStatusColourM2.TabIndex = 1
        '
        'button_AnalyteStatusColourM2
        '
        Me.button_AnalyteStatusColourM2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_AnalyteStatusColourM2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_AnalyteStatusColourM2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_AnalyteStatusColourM2.Image = CType(resources.GetObject("button_AnalyteStatusColourM2.Image"), System.Drawing.Image)
        Me.button_AnalyteStatusColourM2.Location = New System.Drawing.Point(400, 20)
        Me.button_AnalyteStatusColourM2.Name = "button_AnalyteStatusColourM2"
        Me.button_AnalyteStatusColourM2.Size = New System.Drawing.Size(24, 23)
        Me.button_AnalyteStatusColourM2.TabIndex = 0
        '
        'TabItem_AnalyteStatusColours
        '
        Me.TabItem_AnalyteStatusColours.AttachedControl = Me.TabControlPanel5
        Me.TabItem_AnalyteStatusColours.Name = "TabItem_AnalyteStatusColours"
        Me.TabItem_AnalyteStatusColours.Text = "Analyte Status Colours"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.Panel2)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(548, 311)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.TabItem_Printing
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.chkSuppressPageNumbers)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(546, 309)
        Me.Panel2.TabIndex = 1
        '
        'TabItem_Printing
        '
        Me.TabItem_Printing.AttachedControl = Me.TabControlPanel2
        Me.TabItem_Printing.Name = "TabItem_Printing"
        Me.TabItem_Printing.Text = "Printing"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.Panel3)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(548, 311)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabIndex = 3
        Me.TabControlPanel3.TabItem = Me.TabItem_Advanced
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.group_DefaultAdviserFont)
        Me.Panel3.Controls.Add(Me.GroupBox4)
        Me.Panel3.Controls.Add(Me.gbxReferenceData)
        Me.Panel3.Controls.Add(Me.gbxBarcodes)
        Me.Panel3.Controls.Add(Me.gbxToolbarStyle)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(546, 309)
        Me.Panel3.TabIndex = 1
        '
        'group_DefaultAdviserFont
        '
        Me.group_DefaultAdviserFont.Controls.Add(Me.text_DefaultAdviserCommentFont)
        Me.group_DefaultAdviserFont.Controls.Add(Me.button_DefaultAdviserCommentFont)
        Me.group_DefaultAdviserFont.Location = New System.Drawing.Point(8, 222)
        Me.group_DefaultAdviserFont.Name = "group_DefaultAdviserFont"
        Me.group_DefaultAdviserFont.Size = New System.Drawing.Size(428, 59)
        Me.group_DefaultAdviserFont.TabIndex = 6
        Me.group_DefaultAdviserFont.TabStop = False
        Me.group_DefaultAdviserFont.Text = "Default Adviser Comment Font"
        '
        'text_DefaultAdviserCommentFont
        '
        Me.text_DefaultAdviserCommentFont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_DefaultAdviserCommentFont.Location = New System.Drawing.Point(8, 24)
        Me.text_DefaultAdviserCommentFont.Name = "text_DefaultAdviserCommentFont"
        Me.text_DefaultAdviserCommentFont.ReadOnly = True
        Me.text_DefaultAdviserCommentFont.Size = New System.Drawing.Size(333, 20)
        Me.text_DefaultAdviserCommentFont.TabIndex = 0
        '
        'button_DefaultAdviserCommentFont
        '
        Me.button_DefaultAdviserCommentFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_DefaultAdviserCommentFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_DefaultAdviserCommentFont.Location = New System.Drawing.Point(347, 21)
        Me.button_DefaultAdviserCommentFont.Name = "button_DefaultAdviserCommentFont"
        Me.button_DefaultAdviserCommentFont.Size = New System.Drawing.Size(75, 23)
        Me.button_DefaultAdviserCommentFont.TabIndex = 2
        Me.button_DefaultAdviserCommentFont.Text = "Select Font"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkMaxRecommendations)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(156, 144)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(280, 72)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "New Forms"
        '
        'chkMaxRecommendations
        '
        Me.chkMaxRecommendations.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMaxRecommendations.Location = New System.Drawing.Point(8, 28)
        Me.chkMaxRecommendations.Name = "chkMaxRecommendations"
        Me.chkMaxRecommendations.Size = New System.Drawing.Size(264, 24)
        Me.chkMaxRecommendations.TabIndex = 2
        Me.chkMaxRecommendations.Text = "Maximise recommendation screen by default"
        '
        'TabItem_Advanced
        '
        Me.TabItem_Advanced.AttachedControl = Me.TabControlPanel3
        Me.TabItem_Advanced.Name = "TabItem_Advanced"
        Me.TabItem_Advanced.Text = "Advanced"
        '
        'frmOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 338)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.Text = "SoilMate Options"
        Me.gbxSoilHealthNutrient.ResumeLayout(False)
        Me.gbxSoilHealthNutrient.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbxBarcodes.ResumeLayout(False)
        Me.gbxToolbarStyle.ResumeLayout(False)
        Me.gbxReferenceData.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.picAdviserBitmap1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDealer2.ResumeLayout(False)
        CType(Me.picAdviserBitmap2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Main.ResumeLayout(False)
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.gbxDealer3.ResumeLayout(False)
        CType(Me.picAdviserBitmap3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel6.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.groupbox_GPS.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControlPanel5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.group_DefaultAdviserFont.ResumeLayout(False)
        Me.group_DefaultAdviserFont.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdLiveUpdate As System.Windows.Forms.Button
    Friend WithEvents gbxReferenceData As System.Windows.Forms.GroupBox
    Friend WithEvents cmdWebUpdate As System.Windows.Forms.Button
    Friend WithEvents chkShowUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents gbxSoilHealthNutrient As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents text_SoilHealthColour2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents text_SoilHealthColour5 As System.Windows.Forms.TextBox
    Friend WithEvents text_SoilHealthColour4 As System.Windows.Forms.TextBox
    Friend WithEvents text_SoilHealthColour3 As System.Windows.Forms.TextBox
    Friend WithEvents text_NutrientColour3 As System.Windows.Forms.TextBox
    Friend WithEvents text_NutrientColour2 As System.Windows.Forms.TextBox
    Friend WithEvents text_NutrientColour1 As System.Windows.Forms.TextBox
    Friend WithEvents text_NutrientColour5 As System.Windows.Forms.TextBox
    Friend WithEvents text_NutrientColour4 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTopMargin As System.Windows.Forms.TextBox
    Friend WithEvents txtBottomMargin As System.Windows.Forms.TextBox
    Friend WithEvents txtRightMargin As System.Windows.Forms.TextBox
    Friend WithEvents txtLeftMargin As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents button_LargeMargins As System.Windows.Forms.Button
    Friend WithEvents button_SmallMargins As System.Windows.Forms.Button
    Friend WithEvents gbxToolbarStyle As System.Windows.Forms.GroupBox
    Friend WithEvents cboToolbarStyle As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolbarStyle As System.Windows.Forms.Label
    Friend WithEvents chkToolbarTheme As System.Windows.Forms.CheckBox
    Friend WithEvents gbxDealer2 As System.Windows.Forms.GroupBox
    Friend WithEvents buttonBitmapChange2 As System.Windows.Forms.Button
    Friend WithEvents buttonBitmapClear2 As System.Windows.Forms.Button
    Friend WithEvents picAdviserBitmap2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents picAdviserBitmap1 As System.Windows.Forms.PictureBox
    Friend WithEvents buttonBitmapClear1 As System.Windows.Forms.Button
    Friend WithEvents buttonBitmapChange1 As System.Windows.Forms.Button
    Friend WithEvents lblAdviserBitmap2 As System.Windows.Forms.Label
    Friend WithEvents lblAdviserBitmap1 As System.Windows.Forms.Label
    Friend WithEvents errDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents chkSuppressPageNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents gbxBarcodes As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseWebService As System.Windows.Forms.CheckBox
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabItem_Printing As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_Advanced As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_AdviserGraphics As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl
    Friend WithEvents button_SoilHealthNutrientDefaults As System.Windows.Forms.Button
    Friend WithEvents button_NutrientColour5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_SoilHealthColour5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_NutrientColour4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_SoilHealthColour4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_NutrientColour3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_SoilHealthColour3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_NutrientColour2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_SoilHealthColour2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_NutrientColour1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_SoilHealthColour1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TabItem_GraphColours As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TabItem_AnalyteStatusColours As DevComponents.DotNetBar.TabItem
    Friend WithEvents text_SoilHealthColour1 As System.Windows.Forms.TextBox
    Friend WithEvents button_AnalyteStatusColourDefaults As System.Windows.Forms.Button
    Friend WithEvents text_AnalyteStatusColourP2 As System.Windows.Forms.TextBox
    Friend WithEvents text_AnalyteStatusColourP1 As System.Windows.Forms.TextBox
    Friend WithEvents text_AnalyteStatusColour0 As System.Windows.Forms.TextBox
    Friend WithEvents text_AnalyteStatusColourM1 As System.Windows.Forms.TextBox
    Friend WithEvents text_AnalyteStatusColourM2 As System.Windows.Forms.TextBox
    Friend WithEvents button_AnalyteStatusColourP2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_AnalyteStatusColourP1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_AnalyteStatusColour0 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_AnalyteStatusColourM1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_AnalyteStatusColourM2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TabItem_GPS As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents groupbox_GPS As System.Windows.Forms.GroupBox
    Friend WithEvents combo_GPSFormat As System.Windows.Forms.ComboBox
    Friend WithEvents label_GPSFormat As System.Windows.Forms.Label
    Friend WithEvents combo_GPSGrid As System.Windows.Forms.ComboBox
    Friend WithEvents label_GPSGrid As System.Windows.Forms.Label
    Friend WithEvents combo_GPSDatum As System.Windows.Forms.ComboBox
    Friend WithEvents label_GPSDatum As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMaxRecommendations As System.Windows.Forms.CheckBox
    Friend WithEvents group_DefaultAdviserFont As System.Windows.Forms.GroupBox
    Friend WithEvents text_DefaultAdviserCommentFont As System.Windows.Forms.TextBox
    Friend WithEvents button_DefaultAdviserCommentFont As System.Windows.Forms.Button
    Friend WithEvents gbxDealer3 As System.Windows.Forms.GroupBox
    Friend WithEvents picAdviserBitmap3 As System.Windows.Forms.PictureBox
    Friend WithEvents buttonBitmapClear3 As System.Windows.Forms.Button
    Friend WithEvents buttonBitmapChange3 As System.Windows.Forms.Button
    Friend WithEvents lblAdviserBitmap3 As System.Windows.Forms.Label
    Friend WithEvents button_GPSDefaults As System.Windows.Forms.Button
End Class
