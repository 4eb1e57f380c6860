Partial Class frmDetailLabTestGroup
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSampleMonth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtReportRef As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtGrowerAccount As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkGrowthProblemsObserved As System.Windows.Forms.CheckBox
    Friend WithEvents chkFertilizerAmendment3Month As System.Windows.Forms.CheckBox
    Friend WithEvents chkFoliarSpray3Month As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtOriginalVegetation As System.Windows.Forms.TextBox
    Friend WithEvents chkIrrigationUsed As System.Windows.Forms.CheckBox
    Friend WithEvents chkVRTTDAmendments As System.Windows.Forms.CheckBox
    Friend WithEvents chkVRTTDFertilizers As System.Windows.Forms.CheckBox
    Friend WithEvents chkpatchOutTDAmendments As System.Windows.Forms.CheckBox
    Friend WithEvents chkPatchOutTDFertilizers As System.Windows.Forms.CheckBox
    Friend WithEvents chkVRTCompound As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPastFertilizerUse As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkAddFert As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddFertVRT As System.Windows.Forms.CheckBox
    Friend WithEvents chkFoliar As System.Windows.Forms.CheckBox
    Friend WithEvents chkFoliarPatchOut As System.Windows.Forms.CheckBox
    Friend WithEvents txtFertAmendThisSeason As System.Windows.Forms.TextBox
    Friend WithEvents lblFertAmendThisSeason As System.Windows.Forms.Label
    Friend WithEvents lblFertHerbInLastMonth As System.Windows.Forms.Label
    Friend WithEvents txtFertHerbInLastMonth As System.Windows.Forms.TextBox
    Friend WithEvents grdLabResults As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblLabResults As System.Windows.Forms.Label
    Friend WithEvents lblSampleMonth As System.Windows.Forms.Label
    Friend WithEvents tab_General As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tab_RALTEVIA As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControl_RALTEVIA As DevComponents.DotNetBar.TabControl
    Friend WithEvents tab_SoilTests As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tab_PlantTissueTests As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.erpDetail = New System.Windows.Forms.ErrorProvider
        Me.lblSampleMonth = New System.Windows.Forms.Label
        Me.lblLabResults = New System.Windows.Forms.Label
        Me.grdLabResults = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSampleMonth = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtReportRef = New System.Windows.Forms.TextBox
        Me.chkVRTCompound = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPastFertilizerUse = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkGrowthProblemsObserved = New System.Windows.Forms.CheckBox
        Me.txtOriginalVegetation = New System.Windows.Forms.TextBox
        Me.chkIrrigationUsed = New System.Windows.Forms.CheckBox
        Me.chkpatchOutTDAmendments = New System.Windows.Forms.CheckBox
        Me.chkFertilizerAmendment3Month = New System.Windows.Forms.CheckBox
        Me.chkVRTTDAmendments = New System.Windows.Forms.CheckBox
        Me.chkPatchOutTDFertilizers = New System.Windows.Forms.CheckBox
        Me.chkFoliarSpray3Month = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkVRTTDFertilizers = New System.Windows.Forms.CheckBox
        Me.chkAddFert = New System.Windows.Forms.CheckBox
        Me.lblFertHerbInLastMonth = New System.Windows.Forms.Label
        Me.txtFertAmendThisSeason = New System.Windows.Forms.TextBox
        Me.lblFertAmendThisSeason = New System.Windows.Forms.Label
        Me.txtFertHerbInLastMonth = New System.Windows.Forms.TextBox
        Me.chkFoliar = New System.Windows.Forms.CheckBox
        Me.chkAddFertVRT = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkFoliarPatchOut = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtGrowerAccount = New System.Windows.Forms.TextBox
        Me.TabControl_Main = New DevComponents.DotNetBar.TabControl
        Me.tab_General = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.tab_RALTEVIA = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabControl_RALTEVIA = New DevComponents.DotNetBar.TabControl
        Me.tab_SoilTests = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        Me.tab_PlantTissueTests = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        CType(Me.grdLabResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Main.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.TabControl_RALTEVIA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_RALTEVIA.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(652, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(652, 12)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'lblSampleMonth
        '
        Me.lblSampleMonth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSampleMonth.Location = New System.Drawing.Point(208, 32)
        Me.lblSampleMonth.Name = "lblSampleMonth"
        Me.lblSampleMonth.Size = New System.Drawing.Size(144, 16)
        Me.lblSampleMonth.TabIndex = 6
        '
        'lblLabResults
        '
        Me.lblLabResults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLabResults.Location = New System.Drawing.Point(8, 56)
        Me.lblLabResults.Name = "lblLabResults"
        Me.lblLabResults.Size = New System.Drawing.Size(104, 16)
        Me.lblLabResults.TabIndex = 5
        Me.lblLabResults.Text = "Lab Results"
        '
        'grdLabResults
        '
        Me.grdLabResults.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdLabResults.AllowEditing = False
        Me.grdLabResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdLabResults.ColumnInfo = "10,0,0,0,0,85,Columns:"
        Me.grdLabResults.Location = New System.Drawing.Point(0, 80)
        Me.grdLabResults.Name = "grdLabResults"
        Me.grdLabResults.Rows.DefaultSize = 17
        Me.grdLabResults.Size = New System.Drawing.Size(638, 444)
        Me.grdLabResults.StyleInfo = "Normal{Font:Microsoft Sans Serif, 8.25pt;}" & vbTab & "Alternate{BackColor:Info;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Focus{}" & vbTab & "Editor{}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Frozen{BackColor:Beige;}" & vbTab & _
            "NewRow{}" & vbTab & "EmptyArea{BackColor:Control;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab
        Me.grdLabResults.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Sample Month"
        '
        'txtSampleMonth
        '
        Me.txtSampleMonth.Location = New System.Drawing.Point(136, 32)
        Me.txtSampleMonth.Name = "txtSampleMonth"
        Me.txtSampleMonth.Size = New System.Drawing.Size(64, 20)
        Me.txtSampleMonth.TabIndex = 3
        Me.txtSampleMonth.Text = ""
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 24)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Reference"
        '
        'txtReportRef
        '
        Me.txtReportRef.Location = New System.Drawing.Point(136, 8)
        Me.txtReportRef.Name = "txtReportRef"
        Me.txtReportRef.Size = New System.Drawing.Size(336, 20)
        Me.txtReportRef.TabIndex = 1
        Me.txtReportRef.Text = ""
        '
        'chkVRTCompound
        '
        Me.chkVRTCompound.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVRTCompound.Location = New System.Drawing.Point(24, 32)
        Me.chkVRTCompound.Name = "chkVRTCompound"
        Me.chkVRTCompound.Size = New System.Drawing.Size(292, 20)
        Me.chkVRTCompound.TabIndex = 1
        Me.chkVRTCompound.Text = "Drill/band variable rates of fertilizer for seeding crops"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(24, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 24)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "OriginalVegetation"
        '
        'txtPastFertilizerUse
        '
        Me.txtPastFertilizerUse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPastFertilizerUse.Location = New System.Drawing.Point(24, 176)
        Me.txtPastFertilizerUse.Multiline = True
        Me.txtPastFertilizerUse.Name = "txtPastFertilizerUse"
        Me.txtPastFertilizerUse.Size = New System.Drawing.Size(588, 68)
        Me.txtPastFertilizerUse.TabIndex = 7
        Me.txtPastFertilizerUse.Text = ""
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(24, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 24)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "PastFertilizerUse"
        '
        'chkGrowthProblemsObserved
        '
        Me.chkGrowthProblemsObserved.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGrowthProblemsObserved.Location = New System.Drawing.Point(24, 432)
        Me.chkGrowthProblemsObserved.Name = "chkGrowthProblemsObserved"
        Me.chkGrowthProblemsObserved.Size = New System.Drawing.Size(292, 20)
        Me.chkGrowthProblemsObserved.TabIndex = 0
        Me.chkGrowthProblemsObserved.Text = "Growth Problems Observed"
        '
        'txtOriginalVegetation
        '
        Me.txtOriginalVegetation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOriginalVegetation.Location = New System.Drawing.Point(24, 280)
        Me.txtOriginalVegetation.Multiline = True
        Me.txtOriginalVegetation.Name = "txtOriginalVegetation"
        Me.txtOriginalVegetation.Size = New System.Drawing.Size(588, 68)
        Me.txtOriginalVegetation.TabIndex = 9
        Me.txtOriginalVegetation.Text = ""
        '
        'chkIrrigationUsed
        '
        Me.chkIrrigationUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIrrigationUsed.Location = New System.Drawing.Point(24, 360)
        Me.chkIrrigationUsed.Name = "chkIrrigationUsed"
        Me.chkIrrigationUsed.Size = New System.Drawing.Size(292, 20)
        Me.chkIrrigationUsed.TabIndex = 10
        Me.chkIrrigationUsed.Text = "Irrigation Used"
        '
        'chkpatchOutTDAmendments
        '
        Me.chkpatchOutTDAmendments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkpatchOutTDAmendments.Location = New System.Drawing.Point(24, 80)
        Me.chkpatchOutTDAmendments.Name = "chkpatchOutTDAmendments"
        Me.chkpatchOutTDAmendments.Size = New System.Drawing.Size(292, 20)
        Me.chkpatchOutTDAmendments.TabIndex = 3
        Me.chkpatchOutTDAmendments.Text = "Patch out topdressed soil amendments"
        '
        'chkFertilizerAmendment3Month
        '
        Me.chkFertilizerAmendment3Month.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFertilizerAmendment3Month.Location = New System.Drawing.Point(24, 408)
        Me.chkFertilizerAmendment3Month.Name = "chkFertilizerAmendment3Month"
        Me.chkFertilizerAmendment3Month.Size = New System.Drawing.Size(292, 20)
        Me.chkFertilizerAmendment3Month.TabIndex = 12
        Me.chkFertilizerAmendment3Month.Text = "Fertilizer Amendment 3 Month"
        '
        'chkVRTTDAmendments
        '
        Me.chkVRTTDAmendments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVRTTDAmendments.Location = New System.Drawing.Point(24, 128)
        Me.chkVRTTDAmendments.Name = "chkVRTTDAmendments"
        Me.chkVRTTDAmendments.Size = New System.Drawing.Size(292, 20)
        Me.chkVRTTDAmendments.TabIndex = 5
        Me.chkVRTTDAmendments.Text = "Use variable rates of topdressed soil amendments"
        '
        'chkPatchOutTDFertilizers
        '
        Me.chkPatchOutTDFertilizers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPatchOutTDFertilizers.Location = New System.Drawing.Point(24, 56)
        Me.chkPatchOutTDFertilizers.Name = "chkPatchOutTDFertilizers"
        Me.chkPatchOutTDFertilizers.Size = New System.Drawing.Size(292, 20)
        Me.chkPatchOutTDFertilizers.TabIndex = 2
        Me.chkPatchOutTDFertilizers.Text = "Patch out topdressed fertilizers"
        '
        'chkFoliarSpray3Month
        '
        Me.chkFoliarSpray3Month.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFoliarSpray3Month.Location = New System.Drawing.Point(24, 384)
        Me.chkFoliarSpray3Month.Name = "chkFoliarSpray3Month"
        Me.chkFoliarSpray3Month.Size = New System.Drawing.Size(292, 20)
        Me.chkFoliarSpray3Month.TabIndex = 11
        Me.chkFoliarSpray3Month.Text = "Foliar Spray 3 Month"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(308, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "In this paddock the grower is prepared to:"
        '
        'chkVRTTDFertilizers
        '
        Me.chkVRTTDFertilizers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVRTTDFertilizers.Location = New System.Drawing.Point(24, 104)
        Me.chkVRTTDFertilizers.Name = "chkVRTTDFertilizers"
        Me.chkVRTTDFertilizers.Size = New System.Drawing.Size(292, 20)
        Me.chkVRTTDFertilizers.TabIndex = 4
        Me.chkVRTTDFertilizers.Text = "Use variable rates of topdressed fertilizers"
        '
        'chkAddFert
        '
        Me.chkAddFert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAddFert.Location = New System.Drawing.Point(16, 32)
        Me.chkAddFert.Name = "chkAddFert"
        Me.chkAddFert.Size = New System.Drawing.Size(292, 20)
        Me.chkAddFert.TabIndex = 1
        Me.chkAddFert.Text = "Apply additional fertlizers this season"
        '
        'lblFertHerbInLastMonth
        '
        Me.lblFertHerbInLastMonth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFertHerbInLastMonth.Location = New System.Drawing.Point(16, 232)
        Me.lblFertHerbInLastMonth.Name = "lblFertHerbInLastMonth"
        Me.lblFertHerbInLastMonth.Size = New System.Drawing.Size(296, 24)
        Me.lblFertHerbInLastMonth.TabIndex = 7
        Me.lblFertHerbInLastMonth.Text = "Fertlizers and Herbicides used in the last month"
        '
        'txtFertAmendThisSeason
        '
        Me.txtFertAmendThisSeason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFertAmendThisSeason.Location = New System.Drawing.Point(16, 152)
        Me.txtFertAmendThisSeason.Multiline = True
        Me.txtFertAmendThisSeason.Name = "txtFertAmendThisSeason"
        Me.txtFertAmendThisSeason.Size = New System.Drawing.Size(588, 68)
        Me.txtFertAmendThisSeason.TabIndex = 6
        Me.txtFertAmendThisSeason.Text = ""
        '
        'lblFertAmendThisSeason
        '
        Me.lblFertAmendThisSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFertAmendThisSeason.Location = New System.Drawing.Point(16, 128)
        Me.lblFertAmendThisSeason.Name = "lblFertAmendThisSeason"
        Me.lblFertAmendThisSeason.Size = New System.Drawing.Size(296, 24)
        Me.lblFertAmendThisSeason.TabIndex = 5
        Me.lblFertAmendThisSeason.Text = "Fertilizers and Soil Amendments used this season"
        '
        'txtFertHerbInLastMonth
        '
        Me.txtFertHerbInLastMonth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFertHerbInLastMonth.Location = New System.Drawing.Point(16, 256)
        Me.txtFertHerbInLastMonth.Multiline = True
        Me.txtFertHerbInLastMonth.Name = "txtFertHerbInLastMonth"
        Me.txtFertHerbInLastMonth.Size = New System.Drawing.Size(588, 68)
        Me.txtFertHerbInLastMonth.TabIndex = 8
        Me.txtFertHerbInLastMonth.Text = ""
        '
        'chkFoliar
        '
        Me.chkFoliar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFoliar.Location = New System.Drawing.Point(16, 80)
        Me.chkFoliar.Name = "chkFoliar"
        Me.chkFoliar.Size = New System.Drawing.Size(292, 20)
        Me.chkFoliar.TabIndex = 3
        Me.chkFoliar.Text = "Apply foliar nutrients this season"
        '
        'chkAddFertVRT
        '
        Me.chkAddFertVRT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAddFertVRT.Location = New System.Drawing.Point(16, 56)
        Me.chkAddFertVRT.Name = "chkAddFertVRT"
        Me.chkAddFertVRT.Size = New System.Drawing.Size(292, 20)
        Me.chkAddFertVRT.TabIndex = 2
        Me.chkAddFertVRT.Text = "Apply additional fertlizers at variable rates"
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(308, 20)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "In this paddock the grower is prepared to:"
        '
        'chkFoliarPatchOut
        '
        Me.chkFoliarPatchOut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFoliarPatchOut.Location = New System.Drawing.Point(16, 104)
        Me.chkFoliarPatchOut.Name = "chkFoliarPatchOut"
        Me.chkFoliarPatchOut.Size = New System.Drawing.Size(292, 20)
        Me.chkFoliarPatchOut.TabIndex = 4
        Me.chkFoliarPatchOut.Text = "Patch out foliar nutrients"
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 24)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Grower Account"
        '
        'txtGrowerAccount
        '
        Me.txtGrowerAccount.Location = New System.Drawing.Point(152, 8)
        Me.txtGrowerAccount.Name = "txtGrowerAccount"
        Me.txtGrowerAccount.Size = New System.Drawing.Size(336, 20)
        Me.txtGrowerAccount.TabIndex = 1
        Me.txtGrowerAccount.Text = ""
        '
        'TabControl_Main
        '
        Me.TabControl_Main.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_Main.CanReorderTabs = False
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 1
        Me.TabControl_Main.Size = New System.Drawing.Size(640, 552)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_Main.TabIndex = 2
        Me.TabControl_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Main.Tabs.Add(Me.tab_General)
        Me.TabControl_Main.Tabs.Add(Me.tab_RALTEVIA)
        '
        'tab_General
        '
        Me.tab_General.AttachedControl = Me.TabControlPanel1
        Me.tab_General.Name = "tab_General"
        Me.tab_General.Text = "General"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.Panel1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.DockPadding.All = 1
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Size = New System.Drawing.Size(640, 527)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.tab_General
        '
        'tab_RALTEVIA
        '
        Me.tab_RALTEVIA.AttachedControl = Me.TabControlPanel2
        Me.tab_RALTEVIA.Name = "tab_RALTEVIA"
        Me.tab_RALTEVIA.Text = "RALTEVIA"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.Panel2)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.DockPadding.All = 1
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Size = New System.Drawing.Size(640, 527)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.tab_RALTEVIA
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtSampleMonth)
        Me.Panel1.Controls.Add(Me.lblSampleMonth)
        Me.Panel1.Controls.Add(Me.lblLabResults)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtReportRef)
        Me.Panel1.Controls.Add(Me.grdLabResults)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(638, 525)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtGrowerAccount)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TabControl_RALTEVIA)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(638, 525)
        Me.Panel2.TabIndex = 1
        '
        'TabControl_RALTEVIA
        '
        Me.TabControl_RALTEVIA.CanReorderTabs = False
        Me.TabControl_RALTEVIA.Controls.Add(Me.TabControlPanel3)
        Me.TabControl_RALTEVIA.Controls.Add(Me.TabControlPanel4)
        Me.TabControl_RALTEVIA.Location = New System.Drawing.Point(8, 32)
        Me.TabControl_RALTEVIA.Name = "TabControl_RALTEVIA"
        Me.TabControl_RALTEVIA.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_RALTEVIA.SelectedTabIndex = 0
        Me.TabControl_RALTEVIA.Size = New System.Drawing.Size(622, 484)
        Me.TabControl_RALTEVIA.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_RALTEVIA.TabIndex = 3
        Me.TabControl_RALTEVIA.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_RALTEVIA.Tabs.Add(Me.tab_SoilTests)
        Me.TabControl_RALTEVIA.Tabs.Add(Me.tab_PlantTissueTests)
        Me.TabControl_RALTEVIA.Text = "TabControl1"
        '
        'tab_SoilTests
        '
        Me.tab_SoilTests.AttachedControl = Me.TabControlPanel3
        Me.tab_SoilTests.Name = "tab_SoilTests"
        Me.tab_SoilTests.Text = "Soil Tests"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.Panel3)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.DockPadding.All = 1
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Size = New System.Drawing.Size(622, 459)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabIndex = 1
        Me.TabControlPanel3.TabItem = Me.tab_SoilTests
        '
        'tab_PlantTissueTests
        '
        Me.tab_PlantTissueTests.AttachedControl = Me.TabControlPanel4
        Me.tab_PlantTissueTests.Name = "tab_PlantTissueTests"
        Me.tab_PlantTissueTests.Text = "Plant Tissue Test"
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.Panel4)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.DockPadding.All = 1
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Size = New System.Drawing.Size(622, 459)
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel4.Style.GradientAngle = 90
        Me.TabControlPanel4.TabIndex = 2
        Me.TabControlPanel4.TabItem = Me.tab_PlantTissueTests
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkVRTTDFertilizers)
        Me.Panel3.Controls.Add(Me.chkVRTCompound)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.txtPastFertilizerUse)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.chkGrowthProblemsObserved)
        Me.Panel3.Controls.Add(Me.txtOriginalVegetation)
        Me.Panel3.Controls.Add(Me.chkIrrigationUsed)
        Me.Panel3.Controls.Add(Me.chkpatchOutTDAmendments)
        Me.Panel3.Controls.Add(Me.chkFertilizerAmendment3Month)
        Me.Panel3.Controls.Add(Me.chkVRTTDAmendments)
        Me.Panel3.Controls.Add(Me.chkPatchOutTDFertilizers)
        Me.Panel3.Controls.Add(Me.chkFoliarSpray3Month)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(620, 457)
        Me.Panel3.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.chkAddFert)
        Me.Panel4.Controls.Add(Me.lblFertHerbInLastMonth)
        Me.Panel4.Controls.Add(Me.txtFertAmendThisSeason)
        Me.Panel4.Controls.Add(Me.lblFertAmendThisSeason)
        Me.Panel4.Controls.Add(Me.txtFertHerbInLastMonth)
        Me.Panel4.Controls.Add(Me.chkFoliar)
        Me.Panel4.Controls.Add(Me.chkAddFertVRT)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.chkFoliarPatchOut)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(620, 457)
        Me.Panel4.TabIndex = 1
        '
        'frmDetailLabTestGroup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(736, 550)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDetailLabTestGroup"
        Me.ShowInTaskbar = False
        Me.Text = "LabTestGroup detail"
        CType(Me.grdLabResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Main.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.TabControl_RALTEVIA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_RALTEVIA.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
