<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvalModelCSBPBNSSoilAnalysis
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

    Friend WithEvents txtyMax As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtyMin As System.Windows.Forms.TextBox
    Friend WithEvents lblyRange As System.Windows.Forms.Label
    Friend WithEvents txtxMax As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtxMin As System.Windows.Forms.TextBox
    Friend WithEvents lblxRange As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboRecommendation As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTargetYield As System.Windows.Forms.TextBox
    Friend WithEvents gbxAxes As System.Windows.Forms.GroupBox
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents btnPrevPaddockSection As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnNextPaddockSection As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents check_DefaultAxes As System.Windows.Forms.CheckBox
    Friend WithEvents ctlSoilAnalysis_Yield As SoilMate.ctlSoilAnalysis
    Friend WithEvents ctlSoilAnalysis_GrossMargin As SoilMate.ctlSoilAnalysis
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents text_K As System.Windows.Forms.TextBox
    Friend WithEvents ctlSoilAnalysis_Protein As SoilMate.ctlSoilAnalysis

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvalModelCSBPBNSSoilAnalysis))
        Me.txtyMax = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtyMin = New System.Windows.Forms.TextBox()
        Me.lblyRange = New System.Windows.Forms.Label()
        Me.txtxMax = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtxMin = New System.Windows.Forms.TextBox()
        Me.lblxRange = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboRecommendation = New System.Windows.Forms.ComboBox()
        Me.txtTargetYield = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.check_DefaultAxes = New System.Windows.Forms.CheckBox()
        Me.gbxAxes = New System.Windows.Forms.GroupBox()
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.btnPrevPaddockSection = New DevComponents.DotNetBar.ButtonItem()
        Me.btnNextPaddockSection = New DevComponents.DotNetBar.ButtonItem()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.text_K = New System.Windows.Forms.TextBox()
        Me.ctlSoilAnalysis_Protein = New SoilMate.ctlSoilAnalysis()
        Me.ctlSoilAnalysis_GrossMargin = New SoilMate.ctlSoilAnalysis()
        Me.ctlSoilAnalysis_Yield = New SoilMate.ctlSoilAnalysis()
        Me.gbxAxes.SuspendLayout()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtyMax
        '
        Me.txtyMax.Location = New System.Drawing.Point(224, 20)
        Me.txtyMax.Name = "txtyMax"
        Me.txtyMax.Size = New System.Drawing.Size(40, 20)
        Me.txtyMax.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(208, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 20)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "to"
        '
        'txtyMin
        '
        Me.txtyMin.Location = New System.Drawing.Point(160, 20)
        Me.txtyMin.Name = "txtyMin"
        Me.txtyMin.Size = New System.Drawing.Size(40, 20)
        Me.txtyMin.TabIndex = 5
        '
        'lblyRange
        '
        Me.lblyRange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblyRange.Location = New System.Drawing.Point(140, 20)
        Me.lblyRange.Name = "lblyRange"
        Me.lblyRange.Size = New System.Drawing.Size(16, 20)
        Me.lblyRange.TabIndex = 4
        Me.lblyRange.Text = "Y"
        '
        'txtxMax
        '
        Me.txtxMax.Location = New System.Drawing.Point(92, 20)
        Me.txtxMax.Name = "txtxMax"
        Me.txtxMax.Size = New System.Drawing.Size(40, 20)
        Me.txtxMax.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(76, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 20)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "to"
        '
        'txtxMin
        '
        Me.txtxMin.Location = New System.Drawing.Point(28, 20)
        Me.txtxMin.Name = "txtxMin"
        Me.txtxMin.Size = New System.Drawing.Size(40, 20)
        Me.txtxMin.TabIndex = 1
        '
        'lblxRange
        '
        Me.lblxRange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblxRange.Location = New System.Drawing.Point(8, 20)
        Me.lblxRange.Name = "lblxRange"
        Me.lblxRange.Size = New System.Drawing.Size(16, 20)
        Me.lblxRange.TabIndex = 0
        Me.lblxRange.Text = "X"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(4, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 21)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Paddock section"
        '
        'cboRecommendation
        '
        Me.cboRecommendation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecommendation.Location = New System.Drawing.Point(88, 4)
        Me.cboRecommendation.Name = "cboRecommendation"
        Me.cboRecommendation.Size = New System.Drawing.Size(108, 21)
        Me.cboRecommendation.TabIndex = 1
        '
        'txtTargetYield
        '
        Me.txtTargetYield.Location = New System.Drawing.Point(88, 32)
        Me.txtTargetYield.Name = "txtTargetYield"
        Me.txtTargetYield.Size = New System.Drawing.Size(76, 20)
        Me.txtTargetYield.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(4, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Yield (t/ha)"
        '
        'check_DefaultAxes
        '
        Me.check_DefaultAxes.Checked = True
        Me.check_DefaultAxes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.check_DefaultAxes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.check_DefaultAxes.Location = New System.Drawing.Point(280, 16)
        Me.check_DefaultAxes.Name = "check_DefaultAxes"
        Me.check_DefaultAxes.Size = New System.Drawing.Size(84, 24)
        Me.check_DefaultAxes.TabIndex = 8
        Me.check_DefaultAxes.Text = "Default Axes"
        '
        'gbxAxes
        '
        Me.gbxAxes.Controls.Add(Me.Label9)
        Me.gbxAxes.Controls.Add(Me.lblxRange)
        Me.gbxAxes.Controls.Add(Me.lblyRange)
        Me.gbxAxes.Controls.Add(Me.txtxMax)
        Me.gbxAxes.Controls.Add(Me.txtyMin)
        Me.gbxAxes.Controls.Add(Me.txtyMax)
        Me.gbxAxes.Controls.Add(Me.Label7)
        Me.gbxAxes.Controls.Add(Me.txtxMin)
        Me.gbxAxes.Controls.Add(Me.check_DefaultAxes)
        Me.gbxAxes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxAxes.Location = New System.Drawing.Point(260, 4)
        Me.gbxAxes.Name = "gbxAxes"
        Me.gbxAxes.Size = New System.Drawing.Size(372, 48)
        Me.gbxAxes.TabIndex = 4
        Me.gbxAxes.TabStop = False
        Me.gbxAxes.Text = "Axes"
        '
        'Bar1
        '
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPrevPaddockSection, Me.btnNextPaddockSection})
        Me.Bar1.Location = New System.Drawing.Point(196, 4)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(56, 24)
        Me.Bar1.Stretch = True
        Me.Bar1.TabIndex = 24
        Me.Bar1.TabNavigation = True
        Me.Bar1.TabStop = False
        '
        'btnPrevPaddockSection
        '
        Me.btnPrevPaddockSection.Image = CType(resources.GetObject("btnPrevPaddockSection.Image"), System.Drawing.Image)
        Me.btnPrevPaddockSection.Name = "btnPrevPaddockSection"
        Me.btnPrevPaddockSection.Tooltip = "Previous Paddock Section"
        '
        'btnNextPaddockSection
        '
        Me.btnNextPaddockSection.Image = CType(resources.GetObject("btnNextPaddockSection.Image"), System.Drawing.Image)
        Me.btnNextPaddockSection.Name = "btnNextPaddockSection"
        Me.btnNextPaddockSection.Tooltip = "Next Paddock Section"
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Location = New System.Drawing.Point(690, 12)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(115, 26)
        Me.TrackBar1.TabIndex = 25
        Me.TrackBar1.TickFrequency = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(670, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "K"
        '
        'text_K
        '
        Me.text_K.Location = New System.Drawing.Point(808, 15)
        Me.text_K.Name = "text_K"
        Me.text_K.Size = New System.Drawing.Size(28, 20)
        Me.text_K.TabIndex = 27
        '
        'ctlSoilAnalysis_Protein
        '
        Me.ctlSoilAnalysis_Protein.AnalysisType = SoilMate.ctlSoilAnalysis.AnalysisTypes.Protein
        Me.ctlSoilAnalysis_Protein.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.ctlSoilAnalysis_Protein.IsNPGraph = False
        Me.ctlSoilAnalysis_Protein.Location = New System.Drawing.Point(312, 56)
        Me.ctlSoilAnalysis_Protein.Name = "ctlSoilAnalysis_Protein"
        Me.ctlSoilAnalysis_Protein.Size = New System.Drawing.Size(304, 440)
        Me.ctlSoilAnalysis_Protein.TabIndex = 6
        Me.ctlSoilAnalysis_Protein.Title = "Protein (%)"
        Me.ctlSoilAnalysis_Protein.xAxisLabel = Nothing
        Me.ctlSoilAnalysis_Protein.xMid = 0.0R
        Me.ctlSoilAnalysis_Protein.yAxisLabel = Nothing
        Me.ctlSoilAnalysis_Protein.yMid = 0.0R
        '
        'ctlSoilAnalysis_GrossMargin
        '
        Me.ctlSoilAnalysis_GrossMargin.AnalysisType = SoilMate.ctlSoilAnalysis.AnalysisTypes.GrossMargin
        Me.ctlSoilAnalysis_GrossMargin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.ctlSoilAnalysis_GrossMargin.IsNPGraph = False
        Me.ctlSoilAnalysis_GrossMargin.Location = New System.Drawing.Point(620, 56)
        Me.ctlSoilAnalysis_GrossMargin.Name = "ctlSoilAnalysis_GrossMargin"
        Me.ctlSoilAnalysis_GrossMargin.Size = New System.Drawing.Size(304, 440)
        Me.ctlSoilAnalysis_GrossMargin.TabIndex = 7
        Me.ctlSoilAnalysis_GrossMargin.Title = "Gross Margin ($/ha)"
        Me.ctlSoilAnalysis_GrossMargin.xAxisLabel = Nothing
        Me.ctlSoilAnalysis_GrossMargin.xMid = 0.0R
        Me.ctlSoilAnalysis_GrossMargin.yAxisLabel = Nothing
        Me.ctlSoilAnalysis_GrossMargin.yMid = 0.0R
        '
        'ctlSoilAnalysis_Yield
        '
        Me.ctlSoilAnalysis_Yield.AnalysisType = SoilMate.ctlSoilAnalysis.AnalysisTypes.Yield
        Me.ctlSoilAnalysis_Yield.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.ctlSoilAnalysis_Yield.IsNPGraph = False
        Me.ctlSoilAnalysis_Yield.Location = New System.Drawing.Point(4, 56)
        Me.ctlSoilAnalysis_Yield.Name = "ctlSoilAnalysis_Yield"
        Me.ctlSoilAnalysis_Yield.Size = New System.Drawing.Size(304, 440)
        Me.ctlSoilAnalysis_Yield.TabIndex = 5
        Me.ctlSoilAnalysis_Yield.Title = "Yield (t/ha)"
        Me.ctlSoilAnalysis_Yield.xAxisLabel = Nothing
        Me.ctlSoilAnalysis_Yield.xMid = 0.0R
        Me.ctlSoilAnalysis_Yield.yAxisLabel = Nothing
        Me.ctlSoilAnalysis_Yield.yMid = 0.0R
        '
        'frmEvalModelCSBPBNSSoilAnalysis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(920, 498)
        Me.Controls.Add(Me.text_K)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.ctlSoilAnalysis_Protein)
        Me.Controls.Add(Me.ctlSoilAnalysis_GrossMargin)
        Me.Controls.Add(Me.ctlSoilAnalysis_Yield)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.txtTargetYield)
        Me.Controls.Add(Me.gbxAxes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboRecommendation)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEvalModelCSBPBNSSoilAnalysis"
        Me.ShowInTaskbar = False
        Me.Text = "Sensitivity analysis"
        Me.gbxAxes.ResumeLayout(False)
        Me.gbxAxes.PerformLayout()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
