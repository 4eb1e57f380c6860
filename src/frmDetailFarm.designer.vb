Partial Class frmDetailFarm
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblContactDetails As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboContact As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtFarmName As System.Windows.Forms.TextBox
    Friend WithEvents lblFarmName As System.Windows.Forms.Label
    Friend WithEvents gbxContact As System.Windows.Forms.GroupBox
    Friend WithEvents ctlDetailContact As ctlDetailContact
    Friend WithEvents cmdContactSelect As System.Windows.Forms.Button
    Friend WithEvents rtbGeneralNotes As ctlDetailText
    Friend WithEvents rtbFertilizerNotes As ctlDetailText
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents rtfGrowingSeasonComment As ctlDetailText
    Friend WithEvents grdGrowingSeason As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblGrowingSeasonCommentText As System.Windows.Forms.Label
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tab_FertilizerNotes As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tab_GrowingSeasonComments As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents tab_GeneralNotes As DevComponents.DotNetBar.TabItem
    Friend WithEvents tab_General As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents groupbox_GPS As System.Windows.Forms.GroupBox
    Friend WithEvents button_GPSDefaults As System.Windows.Forms.Button
    Friend WithEvents combo_GPSFormat As System.Windows.Forms.ComboBox
    Friend WithEvents label_GPSFormat As System.Windows.Forms.Label
    Friend WithEvents combo_GPSGrid As System.Windows.Forms.ComboBox
    Friend WithEvents label_GPSGrid As System.Windows.Forms.Label
    Friend WithEvents combo_GPSDatum As System.Windows.Forms.ComboBox
    Friend WithEvents label_GPSDatum As System.Windows.Forms.Label
    Friend WithEvents TabItem_GPS As DevComponents.DotNetBar.TabItem
    Friend WithEvents check_OverrideGPS As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetailFarm))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.txtFarmName = New System.Windows.Forms.TextBox()
        Me.lblFarmName = New System.Windows.Forms.Label()
        Me.gbxContact = New System.Windows.Forms.GroupBox()
        Me.cmdContactSelect = New System.Windows.Forms.Button()
        Me.ctlDetailContact = New ctlDetailContact()
        Me.rtbGeneralNotes = New ctlDetailText()
        Me.rtbFertilizerNotes = New ctlDetailText()
        Me.lblGrowingSeasonCommentText = New System.Windows.Forms.Label()
        Me.rtfGrowingSeasonComment = New ctlDetailText()
        Me.grdGrowingSeason = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl_Main = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblContactDetails = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboContact = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tab_General = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.check_OverrideGPS = New System.Windows.Forms.CheckBox()
        Me.groupbox_GPS = New System.Windows.Forms.GroupBox()
        Me.button_GPSDefaults = New System.Windows.Forms.Button()
        Me.combo_GPSFormat = New System.Windows.Forms.ComboBox()
        Me.label_GPSFormat = New System.Windows.Forms.Label()
        Me.combo_GPSGrid = New System.Windows.Forms.ComboBox()
        Me.label_GPSGrid = New System.Windows.Forms.Label()
        Me.combo_GPSDatum = New System.Windows.Forms.ComboBox()
        Me.label_GPSDatum = New System.Windows.Forms.Label()
        Me.TabItem_GPS = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.tab_GrowingSeasonComments = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.tab_FertilizerNotes = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.tab_GeneralNotes = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.gbxContact.SuspendLayout()
        CType(Me.grdGrowingSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Main.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.groupbox_GPS.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(576, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(576, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        '
        'txtFarmName
        '
        Me.txtFarmName.Location = New System.Drawing.Point(120, 8)
        Me.txtFarmName.Name = "txtFarmName"
        Me.txtFarmName.Size = New System.Drawing.Size(428, 20)
        Me.txtFarmName.TabIndex = 1
        '
        'lblFarmName
        '
        Me.lblFarmName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFarmName.Location = New System.Drawing.Point(8, 8)
        Me.lblFarmName.Name = "lblFarmName"
        Me.lblFarmName.Size = New System.Drawing.Size(104, 20)
        Me.lblFarmName.TabIndex = 0
        Me.lblFarmName.Text = "Farm Name"
        '
        'gbxContact
        '
        Me.gbxContact.Controls.Add(Me.cmdContactSelect)
        Me.gbxContact.Controls.Add(Me.ctlDetailContact)
        Me.gbxContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxContact.Location = New System.Drawing.Point(8, 409)
        Me.gbxContact.Name = "gbxContact"
        Me.gbxContact.Size = New System.Drawing.Size(544, 24)
        Me.gbxContact.TabIndex = 4
        Me.gbxContact.TabStop = False
        Me.gbxContact.Text = "Contact Details"
        Me.gbxContact.Visible = False
        '
        'cmdContactSelect
        '
        Me.cmdContactSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdContactSelect.Location = New System.Drawing.Point(464, 24)
        Me.cmdContactSelect.Name = "cmdContactSelect"
        Me.cmdContactSelect.Size = New System.Drawing.Size(75, 23)
        Me.cmdContactSelect.TabIndex = 1
        Me.cmdContactSelect.Text = "Select"
        '
        'ctlDetailContact
        '
        Me.ctlDetailContact.Location = New System.Drawing.Point(23, 19)
        Me.ctlDetailContact.Name = "ctlDetailContact"
        Me.ctlDetailContact.Size = New System.Drawing.Size(448, 142)
        Me.ctlDetailContact.TabIndex = 0
        '
        'rtbGeneralNotes
        '
        Me.rtbGeneralNotes.AllowSelectComments = True
        Me.rtbGeneralNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbGeneralNotes.Location = New System.Drawing.Point(1, 1)
        Me.rtbGeneralNotes.Name = "rtbGeneralNotes"
        Me.rtbGeneralNotes.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & vbCrLf & "\viewkind4\uc1\pard\fs17\par" & vbCrLf & "}" & vbCrLf
        Me.rtbGeneralNotes.Size = New System.Drawing.Size(562, 444)
        Me.rtbGeneralNotes.TabIndex = 12
        '
        'rtbFertilizerNotes
        '
        Me.rtbFertilizerNotes.AllowSelectComments = True
        Me.rtbFertilizerNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbFertilizerNotes.Location = New System.Drawing.Point(1, 1)
        Me.rtbFertilizerNotes.Name = "rtbFertilizerNotes"
        Me.rtbFertilizerNotes.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & vbCrLf & "\viewkind4\uc1\pard\fs17\par" & vbCrLf & "}" & vbCrLf
        Me.rtbFertilizerNotes.Size = New System.Drawing.Size(562, 444)
        Me.rtbFertilizerNotes.TabIndex = 12
        '
        'lblGrowingSeasonCommentText
        '
        Me.lblGrowingSeasonCommentText.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblGrowingSeasonCommentText.Location = New System.Drawing.Point(8, 216)
        Me.lblGrowingSeasonCommentText.Name = "lblGrowingSeasonCommentText"
        Me.lblGrowingSeasonCommentText.Size = New System.Drawing.Size(552, 16)
        Me.lblGrowingSeasonCommentText.TabIndex = 5
        Me.lblGrowingSeasonCommentText.Text = "Comments - Report: Fertilizer Summary"
        '
        'rtfGrowingSeasonComment
        '
        Me.rtfGrowingSeasonComment.AllowSelectComments = True
        Me.rtfGrowingSeasonComment.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.rtfGrowingSeasonComment.Location = New System.Drawing.Point(8, 232)
        Me.rtfGrowingSeasonComment.Name = "rtfGrowingSeasonComment"
        Me.rtfGrowingSeasonComment.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & vbCrLf & "\viewkind4\uc1\pard\fs17\par" & vbCrLf & "}" & vbCrLf
        Me.rtfGrowingSeasonComment.Size = New System.Drawing.Size(552, 201)
        Me.rtfGrowingSeasonComment.TabIndex = 4
        '
        'grdGrowingSeason
        '
        Me.grdGrowingSeason.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdGrowingSeason.AllowEditing = False
        Me.grdGrowingSeason.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdGrowingSeason.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grdGrowingSeason.ColumnInfo = "1,0,0,0,0,85,Columns:0{Name:""GrowingSeason"";Caption:""Growing Seasons"";}" & vbTab
        Me.grdGrowingSeason.ExtendLastCol = True
        Me.grdGrowingSeason.Location = New System.Drawing.Point(8, 8)
        Me.grdGrowingSeason.Name = "grdGrowingSeason"
        Me.grdGrowingSeason.Rows.Count = 3
        Me.grdGrowingSeason.Rows.DefaultSize = 17
        Me.grdGrowingSeason.Size = New System.Drawing.Size(552, 216)
        Me.grdGrowingSeason.StyleInfo = resources.GetString("grdGrowingSeason.StyleInfo")
        Me.grdGrowingSeason.TabIndex = 3
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        Me.erpDetail.DataMember = ""
        '
        'TabControl_Main
        '
        Me.TabControl_Main.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TabControl_Main.CanReorderTabs = False
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel5)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel4)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel3)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 3
        Me.TabControl_Main.Size = New System.Drawing.Size(564, 471)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_Main.TabIndex = 13
        Me.TabControl_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Main.Tabs.Add(Me.tab_General)
        Me.TabControl_Main.Tabs.Add(Me.tab_GeneralNotes)
        Me.TabControl_Main.Tabs.Add(Me.tab_FertilizerNotes)
        Me.TabControl_Main.Tabs.Add(Me.tab_GrowingSeasonComments)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_GPS)
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.Panel1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(564, 446)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel1.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Bottom
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.tab_General
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.gbxContact)
        Me.Panel1.Controls.Add(Me.lblFarmName)
        Me.Panel1.Controls.Add(Me.txtFarmName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(562, 444)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblContactDetails)
        Me.GroupBox1.Controls.Add(Me.lblAddress)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboContact)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(534, 212)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Contact Details"
        '
        'lblContactDetails
        '
        Me.lblContactDetails.Location = New System.Drawing.Point(123, 107)
        Me.lblContactDetails.Name = "lblContactDetails"
        Me.lblContactDetails.Size = New System.Drawing.Size(385, 69)
        Me.lblContactDetails.TabIndex = 14
        Me.lblContactDetails.Text = "Label4"
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(123, 63)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(385, 37)
        Me.lblAddress.TabIndex = 13
        Me.lblAddress.Text = "Label4"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(264, 179)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(121, 23)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "Add New Contact"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(391, 179)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(121, 23)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Edit Contact Details"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(14, 107)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 20)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Contact Details"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(14, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 20)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Address"
        '
        'cboContact
        '
        Me.cboContact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContact.FormattingEnabled = True
        Me.cboContact.Location = New System.Drawing.Point(126, 19)
        Me.cboContact.Name = "cboContact"
        Me.cboContact.Size = New System.Drawing.Size(384, 21)
        Me.cboContact.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(14, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Name"
        '
        'tab_General
        '
        Me.tab_General.AttachedControl = Me.TabControlPanel1
        Me.tab_General.Name = "tab_General"
        Me.tab_General.Text = "General"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.Panel2)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(564, 446)
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel5.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel5.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Bottom
        Me.TabControlPanel5.Style.GradientAngle = 90
        Me.TabControlPanel5.TabIndex = 5
        Me.TabControlPanel5.TabItem = Me.TabItem_GPS
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.check_OverrideGPS)
        Me.Panel2.Controls.Add(Me.groupbox_GPS)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(562, 444)
        Me.Panel2.TabIndex = 0
        '
        'check_OverrideGPS
        '
        Me.check_OverrideGPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.check_OverrideGPS.Location = New System.Drawing.Point(16, 8)
        Me.check_OverrideGPS.Name = "check_OverrideGPS"
        Me.check_OverrideGPS.Size = New System.Drawing.Size(304, 24)
        Me.check_OverrideGPS.TabIndex = 2
        Me.check_OverrideGPS.Text = "Override Default GPS Coordinate System"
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
        Me.groupbox_GPS.Location = New System.Drawing.Point(16, 40)
        Me.groupbox_GPS.Name = "groupbox_GPS"
        Me.groupbox_GPS.Size = New System.Drawing.Size(276, 128)
        Me.groupbox_GPS.TabIndex = 1
        Me.groupbox_GPS.TabStop = False
        Me.groupbox_GPS.Text = "Override GPS Coordinate System"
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
        Me.TabItem_GPS.AttachedControl = Me.TabControlPanel5
        Me.TabItem_GPS.Name = "TabItem_GPS"
        Me.TabItem_GPS.Text = "GPS Coordinates"
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.Panel4)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(564, 446)
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel4.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Bottom
        Me.TabControlPanel4.Style.GradientAngle = 90
        Me.TabControlPanel4.TabIndex = 4
        Me.TabControlPanel4.TabItem = Me.tab_GrowingSeasonComments
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblGrowingSeasonCommentText)
        Me.Panel4.Controls.Add(Me.rtfGrowingSeasonComment)
        Me.Panel4.Controls.Add(Me.grdGrowingSeason)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(562, 444)
        Me.Panel4.TabIndex = 1
        '
        'tab_GrowingSeasonComments
        '
        Me.tab_GrowingSeasonComments.AttachedControl = Me.TabControlPanel4
        Me.tab_GrowingSeasonComments.Name = "tab_GrowingSeasonComments"
        Me.tab_GrowingSeasonComments.Text = "Growing Season Comments"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.rtbFertilizerNotes)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(564, 446)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel3.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Bottom
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabIndex = 3
        Me.TabControlPanel3.TabItem = Me.tab_FertilizerNotes
        '
        'tab_FertilizerNotes
        '
        Me.tab_FertilizerNotes.AttachedControl = Me.TabControlPanel3
        Me.tab_FertilizerNotes.Name = "tab_FertilizerNotes"
        Me.tab_FertilizerNotes.Text = "Fertilizer Notes"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.rtbGeneralNotes)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(564, 446)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel2.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Bottom
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.tab_GeneralNotes
        '
        'tab_GeneralNotes
        '
        Me.tab_GeneralNotes.AttachedControl = Me.TabControlPanel2
        Me.tab_GeneralNotes.Name = "tab_GeneralNotes"
        Me.tab_GeneralNotes.Text = "General Notes"
        '
        'frmDetailFarm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(656, 471)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDetailFarm"
        Me.ShowInTaskbar = False
        Me.Text = "Farm detail"
        Me.gbxContact.ResumeLayout(False)
        CType(Me.grdGrowingSeason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Main.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControlPanel5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.groupbox_GPS.ResumeLayout(False)
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
