<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailPaddock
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

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtPaddockName As System.Windows.Forms.TextBox
    Friend WithEvents lblPaddockName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents rtbGeneralNotes As SoilMate.ctlDetailText
    Friend WithEvents rtbFertilizerNotes As SoilMate.ctlDetailText
    Friend WithEvents grdGrowingSeason As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gbxPaddockPlan As System.Windows.Forms.GroupBox
    Friend WithEvents rtfPaddockPlanComment As SoilMate.ctlDetailText
    Friend WithEvents lblPaddockPlanText As System.Windows.Forms.Label
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl
    Friend WithEvents tab_General As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tab_GeneralNotes As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tab_FertilizerNotes As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetailPaddock))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.txtPaddockName = New System.Windows.Forms.TextBox()
        Me.lblPaddockName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.gbxPaddockPlan = New System.Windows.Forms.GroupBox()
        Me.lblPaddockPlanText = New System.Windows.Forms.Label()
        Me.rtfPaddockPlanComment = New SoilMate.ctlDetailText()
        Me.grdGrowingSeason = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.rtbGeneralNotes = New SoilMate.ctlDetailText()
        Me.rtbFertilizerNotes = New SoilMate.ctlDetailText()
        Me.TabControl_Main = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.tab_FertilizerNotes = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.tab_GeneralNotes = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tab_General = New DevComponents.DotNetBar.TabItem(Me.components)
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPaddockPlan.SuspendLayout()
        CType(Me.grdGrowingSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Main.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(536, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(536, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        '
        'txtPaddockName
        '
        Me.txtPaddockName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPaddockName.Location = New System.Drawing.Point(112, 8)
        Me.txtPaddockName.Name = "txtPaddockName"
        Me.txtPaddockName.Size = New System.Drawing.Size(394, 20)
        Me.txtPaddockName.TabIndex = 1
        '
        'lblPaddockName
        '
        Me.lblPaddockName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaddockName.Location = New System.Drawing.Point(16, 8)
        Me.lblPaddockName.Name = "lblPaddockName"
        Me.lblPaddockName.Size = New System.Drawing.Size(104, 24)
        Me.lblPaddockName.TabIndex = 0
        Me.lblPaddockName.Text = "Paddock Name"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(16, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Area (ha)"
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(112, 32)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(68, 20)
        Me.txtArea.TabIndex = 3
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'gbxPaddockPlan
        '
        Me.gbxPaddockPlan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPaddockPlan.Controls.Add(Me.lblPaddockPlanText)
        Me.gbxPaddockPlan.Controls.Add(Me.rtfPaddockPlanComment)
        Me.gbxPaddockPlan.Controls.Add(Me.grdGrowingSeason)
        Me.gbxPaddockPlan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxPaddockPlan.Location = New System.Drawing.Point(8, 56)
        Me.gbxPaddockPlan.Name = "gbxPaddockPlan"
        Me.gbxPaddockPlan.Size = New System.Drawing.Size(506, 370)
        Me.gbxPaddockPlan.TabIndex = 6
        Me.gbxPaddockPlan.TabStop = False
        Me.gbxPaddockPlan.Text = "Paddock Plan"
        '
        'lblPaddockPlanText
        '
        Me.lblPaddockPlanText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPaddockPlanText.Location = New System.Drawing.Point(4, 210)
        Me.lblPaddockPlanText.Name = "lblPaddockPlanText"
        Me.lblPaddockPlanText.Size = New System.Drawing.Size(494, 12)
        Me.lblPaddockPlanText.TabIndex = 2
        Me.lblPaddockPlanText.Text = "Paddock Plan Text for ..."
        '
        'rtfPaddockPlanComment
        '
        Me.rtfPaddockPlanComment.AllowSelectComments = True
        Me.rtfPaddockPlanComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfPaddockPlanComment.Location = New System.Drawing.Point(4, 230)
        Me.rtfPaddockPlanComment.Name = "rtfPaddockPlanComment"
        Me.rtfPaddockPlanComment.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rtfPaddockPlanComment.Size = New System.Drawing.Size(494, 136)
        Me.rtfPaddockPlanComment.TabIndex = 1
        '
        'grdGrowingSeason
        '
        Me.grdGrowingSeason.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdGrowingSeason.AllowEditing = False
        Me.grdGrowingSeason.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdGrowingSeason.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGrowingSeason.ColumnInfo = "1,0,0,0,0,85,Columns:0{Name:""GrowingSeason"";Caption:""Growing Seasons"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdGrowingSeason.ExtendLastCol = True
        Me.grdGrowingSeason.Location = New System.Drawing.Point(4, 16)
        Me.grdGrowingSeason.Name = "grdGrowingSeason"
        Me.grdGrowingSeason.Rows.Count = 3
        Me.grdGrowingSeason.Rows.DefaultSize = 17
        Me.grdGrowingSeason.Size = New System.Drawing.Size(494, 186)
        Me.grdGrowingSeason.StyleInfo = resources.GetString("grdGrowingSeason.StyleInfo")
        Me.grdGrowingSeason.TabIndex = 0
        '
        'rtbGeneralNotes
        '
        Me.rtbGeneralNotes.AllowSelectComments = True
        Me.rtbGeneralNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbGeneralNotes.Location = New System.Drawing.Point(1, 1)
        Me.rtbGeneralNotes.Name = "rtbGeneralNotes"
        Me.rtbGeneralNotes.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rtbGeneralNotes.Size = New System.Drawing.Size(518, 429)
        Me.rtbGeneralNotes.TabIndex = 12
        '
        'rtbFertilizerNotes
        '
        Me.rtbFertilizerNotes.AllowSelectComments = True
        Me.rtbFertilizerNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbFertilizerNotes.Location = New System.Drawing.Point(1, 1)
        Me.rtbFertilizerNotes.Name = "rtbFertilizerNotes"
        Me.rtbFertilizerNotes.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rtbFertilizerNotes.Size = New System.Drawing.Size(518, 429)
        Me.rtbFertilizerNotes.TabIndex = 12
        '
        'TabControl_Main
        '
        Me.TabControl_Main.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_Main.CanReorderTabs = False
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel3)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 2
        Me.TabControl_Main.Size = New System.Drawing.Size(520, 456)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_Main.TabIndex = 2
        Me.TabControl_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Main.Tabs.Add(Me.tab_General)
        Me.TabControl_Main.Tabs.Add(Me.tab_GeneralNotes)
        Me.TabControl_Main.Tabs.Add(Me.tab_FertilizerNotes)
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.rtbFertilizerNotes)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(520, 431)
        '
        '
        '
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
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
        Me.TabControlPanel2.Size = New System.Drawing.Size(520, 431)
        '
        '
        '
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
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
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.Panel2)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(520, 431)
        '
        '
        '
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.tab_General
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txtArea)
        Me.Panel2.Controls.Add(Me.gbxPaddockPlan)
        Me.Panel2.Controls.Add(Me.txtPaddockName)
        Me.Panel2.Controls.Add(Me.lblPaddockName)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(518, 429)
        Me.Panel2.TabIndex = 0
        '
        'tab_General
        '
        Me.tab_General.AttachedControl = Me.TabControlPanel1
        Me.tab_General.Name = "tab_General"
        Me.tab_General.Text = "General"
        '
        'frmDetailPaddock
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(616, 454)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDetailPaddock"
        Me.ShowInTaskbar = False
        Me.Text = "Paddock detail"
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPaddockPlan.ResumeLayout(False)
        CType(Me.grdGrowingSeason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Main.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
