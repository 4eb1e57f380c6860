Partial Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'Text_SConcentration
        '
        Me.Text_SConcentration.Name = "Text_SConcentration"
        Me.Text_SConcentration.Size = New System.Drawing.Size(60, 20)
        Me.Text_SConcentration.TabIndex = 25
        '
        'lblSConcentration
        '
        Me.lblSConcentration.AutoSize = True
        Me.lblSConcentration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSConcentration.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblSConcentration.Location = New System.Drawing.Point(8, 93)
        Me.lblSConcentration.Name = "lblSConcentration"
        Me.lblSConcentration.Size = New System.Drawing.Size(117, 13)
        Me.lblSConcentration.TabIndex = 24
        Me.lblSConcentration.Text = "S Concentration (mg/L)"
        '
        'Text_NConcentration
        '
        Me.Text_NConcentration.Enabled = False
        Me.Text_NConcentration.Location = New System.Drawing.Point(135, 66)
        Me.Text_NConcentration.Name = "Text_NConcentration"
        Me.Text_NConcentration.Size = New System.Drawing.Size(60, 20)
        Me.Text_NConcentration.TabIndex = 23
        '
        'lblNConcentration
        '
        Me.lblNConcentration.AutoSize = True
        Me.lblNConcentration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNConcentration.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblNConcentration.Location = New System.Drawing.Point(8, 70)
        Me.lblNConcentration.Name = "lblNConcentration"
        Me.lblNConcentration.Size = New System.Drawing.Size(118, 13)
        Me.lblNConcentration.TabIndex = 22
        Me.lblNConcentration.Text = "N Concentration (mg/L)"
        '
        'text_IrrigationVolume
        '
        Me.text_IrrigationVolume.Enabled = False
        Me.text_IrrigationVolume.Location = New System.Drawing.Point(135, 40)
        Me.text_IrrigationVolume.Name = "text_IrrigationVolume"
        Me.text_IrrigationVolume.Size = New System.Drawing.Size(60, 20)
        Me.text_IrrigationVolume.TabIndex = 21
        '
        'Combo_Irrigation
        '
        Me.Combo_Irrigation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_Irrigation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Irrigation.Location = New System.Drawing.Point(135, 16)
        Me.Combo_Irrigation.Name = "Combo_Irrigation"
        Me.Combo_Irrigation.Size = New System.Drawing.Size(67, 21)
        Me.Combo_Irrigation.TabIndex = 16
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVolume.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblVolume.Location = New System.Drawing.Point(8, 44)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(120, 13)
        Me.lblVolume.TabIndex = 4
        Me.lblVolume.Text = "Volume (ML/ha/annum)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(8, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Irrigation"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Combo_MillByProductRate)
        Me.GroupBox3.Controls.Add(Me.combo_MillByProduct)
        Me.GroupBox3.Controls.Add(Me.lblAppRate)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(5, 237)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(669, 47)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Mill By-Product Details"
        '
        'Combo_MillByProductRate
        '
        Me.Combo_MillByProductRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_MillByProductRate.Enabled = False
        Me.Combo_MillByProductRate.Location = New System.Drawing.Point(377, 16)
        Me.Combo_MillByProductRate.Name = "Combo_MillByProductRate"
        Me.Combo_MillByProductRate.Size = New System.Drawing.Size(126, 21)
        Me.Combo_MillByProductRate.TabIndex = 17
        '
        'combo_MillByProduct
        '
        Me.combo_MillByProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_MillByProduct.Location = New System.Drawing.Point(96, 16)
        Me.combo_MillByProduct.Name = "combo_MillByProduct"
        Me.combo_MillByProduct.Size = New System.Drawing.Size(163, 21)
        Me.combo_MillByProduct.TabIndex = 16
        '
        'lblAppRate
        '
        Me.lblAppRate.AutoSize = True
        Me.lblAppRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAppRate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblAppRate.Location = New System.Drawing.Point(286, 19)
        Me.lblAppRate.Name = "lblAppRate"
        Me.lblAppRate.Size = New System.Drawing.Size(85, 13)
        Me.lblAppRate.TabIndex = 2
        Me.lblAppRate.Text = "Application Rate"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(8, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Product Type"
        '
        'WizardPage_WAGrain
        '
        Me.WizardPage_WAGrain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage_WAGrain.AntiAlias = False
        Me.WizardPage_WAGrain.Controls.Add(Me.GroupBox8)
        Me.WizardPage_WAGrain.FinishButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.[True]
        Me.WizardPage_WAGrain.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_WAGrain.Name = "WizardPage_WAGrain"
        Me.WizardPage_WAGrain.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.[True]
        Me.WizardPage_WAGrain.NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[True]
        Me.WizardPage_WAGrain.PageDescription = "Enter Western Australia Broadacre Grain Parameters"
        Me.WizardPage_WAGrain.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_WAGrain.Size = New System.Drawing.Size(762, 515)
        Me.WizardPage_WAGrain.Style.Class = ""
        Me.WizardPage_WAGrain.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_WAGrain.StyleMouseDown.Class = ""
        Me.WizardPage_WAGrain.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_WAGrain.StyleMouseOver.Class = ""
        Me.WizardPage_WAGrain.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_WAGrain.TabIndex = 16
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.txtYVWA)
        Me.GroupBox8.Controls.Add(Me.chkYVWA)
        Me.GroupBox8.Controls.Add(Me.Label58)
        Me.GroupBox8.Controls.Add(Me.Label57)
        Me.GroupBox8.Controls.Add(Me.Label56)
        Me.GroupBox8.Controls.Add(Me.txtTargetYieldHigh)
        Me.GroupBox8.Controls.Add(Me.txtTargetYieldLow)
        Me.GroupBox8.Controls.Add(Me.Label55)
        Me.GroupBox8.Controls.Add(Me.Label47)
        Me.GroupBox8.Controls.Add(Me.Label48)
        Me.GroupBox8.Controls.Add(Me.txtFutureK)
        Me.GroupBox8.Controls.Add(Me.Label49)
        Me.GroupBox8.Controls.Add(Me.Label50)
        Me.GroupBox8.Controls.Add(Me.txtFutureP)
        Me.GroupBox8.Controls.Add(Me.Label51)
        Me.GroupBox8.Controls.Add(Me.Label52)
        Me.GroupBox8.Controls.Add(Me.Label53)
        Me.GroupBox8.Controls.Add(Me.txtExpectedKPrice)
        Me.GroupBox8.Controls.Add(Me.txtExpectedPPrice)
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.Label38)
        Me.GroupBox8.Controls.Add(Me.Label39)
        Me.GroupBox8.Controls.Add(Me.txtInterestPeriod)
        Me.GroupBox8.Controls.Add(Me.Label40)
        Me.GroupBox8.Controls.Add(Me.Label41)
        Me.GroupBox8.Controls.Add(Me.txtInterestRate)
        Me.GroupBox8.Controls.Add(Me.Label42)
        Me.GroupBox8.Controls.Add(Me.Label43)
        Me.GroupBox8.Controls.Add(Me.txtExpectedGrainPrice)
        Me.GroupBox8.Controls.Add(Me.Label44)
        Me.GroupBox8.Controls.Add(Me.cboCropType)
        Me.GroupBox8.Controls.Add(Me.Label45)
        Me.GroupBox8.Controls.Add(Me.txtTargetYield)
        Me.GroupBox8.Controls.Add(Me.Label46)
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox8.Location = New System.Drawing.Point(22, 19)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(467, 456)
        Me.GroupBox8.TabIndex = 55
        Me.GroupBox8.TabStop = False
        '
        'txtYVWA
        '
        Me.txtYVWA.Enabled = False
        Me.txtYVWA.Location = New System.Drawing.Point(295, 117)
        Me.txtYVWA.Name = "txtYVWA"
        Me.txtYVWA.Size = New System.Drawing.Size(38, 20)
        Me.txtYVWA.TabIndex = 57
        Me.txtYVWA.Visible = False
        '
        'chkYVWA
        '
        Me.chkYVWA.AutoSize = True
        Me.chkYVWA.Location = New System.Drawing.Point(180, 120)
        Me.chkYVWA.Name = "chkYVWA"
        Me.chkYVWA.Size = New System.Drawing.Size(111, 17)
        Me.chkYVWA.TabIndex = 56
        Me.chkYVWA.Text = "Yield Variance (%)"
        Me.chkYVWA.UseVisualStyleBackColor = True
        Me.chkYVWA.Visible = False
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label58.Location = New System.Drawing.Point(293, 78)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(29, 13)
        Me.Label58.TabIndex = 78
        Me.Label58.Text = "High"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label57.Location = New System.Drawing.Point(213, 78)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(52, 13)
        Me.Label57.TabIndex = 77
        Me.Label57.Text = "Expected"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label56.Location = New System.Drawing.Point(162, 78)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(27, 13)
        Me.Label56.TabIndex = 76
        Me.Label56.Text = "Low"
        '
        'txtTargetYieldHigh
        '
        Me.txtTargetYieldHigh.Enabled = False
        Me.txtTargetYieldHigh.Location = New System.Drawing.Point(273, 94)
        Me.txtTargetYieldHigh.Name = "txtTargetYieldHigh"
        Me.txtTargetYieldHigh.Size = New System.Drawing.Size(60, 20)
        Me.txtTargetYieldHigh.TabIndex = 55
        Me.txtTargetYieldHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTargetYieldLow
        '
        Me.txtTargetYieldLow.Enabled = False
        Me.txtTargetYieldLow.Location = New System.Drawing.Point(141, 94)
        Me.txtTargetYieldLow.Name = "txtTargetYieldLow"
        Me.txtTargetYieldLow.Size = New System.Drawing.Size(60, 20)
        Me.txtTargetYieldLow.TabIndex = 53
        Me.txtTargetYieldLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(7, 175)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(88, 13)
        Me.Label55.TabIndex = 73
        Me.Label55.Text = "Fertiliser Price"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label47.Location = New System.Drawing.Point(225, 313)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(15, 13)
        Me.Label47.TabIndex = 68
        Me.Label47.Text = "%"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label48.Location = New System.Drawing.Point(9, 315)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(127, 13)
        Me.Label48.TabIndex = 64
        Me.Label48.Text = "Future (Residual) Value K"
        '
        'txtFutureK
        '
        Me.txtFutureK.Location = New System.Drawing.Point(159, 310)
        Me.txtFutureK.Name = "txtFutureK"
        Me.txtFutureK.Size = New System.Drawing.Size(60, 20)
        Me.txtFutureK.TabIndex = 72
        Me.txtFutureK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label49.Location = New System.Drawing.Point(225, 290)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(15, 13)
        Me.Label49.TabIndex = 67
        Me.Label49.Text = "%"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label50.Location = New System.Drawing.Point(9, 292)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(127, 13)
        Me.Label50.TabIndex = 63
        Me.Label50.Text = "Future (Residual) Value P"
        '
        'txtFutureP
        '
        Me.txtFutureP.Location = New System.Drawing.Point(159, 287)
        Me.txtFutureP.Name = "txtFutureP"
        Me.txtFutureP.Size = New System.Drawing.Size(60, 20)
        Me.txtFutureP.TabIndex = 71
        Me.txtFutureP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label51.Location = New System.Drawing.Point(225, 267)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(68, 13)
        Me.Label51.TabIndex = 66
        Me.Label51.Text = "$/kg nutrient"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label52.Location = New System.Drawing.Point(225, 246)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(68, 13)
        Me.Label52.TabIndex = 65
        Me.Label52.Text = "$/kg nutrient"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label53.Location = New System.Drawing.Point(9, 269)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(130, 13)
        Me.Label53.TabIndex = 62
        Me.Label53.Text = "Expected Potassium Price"
        '
        'txtExpectedKPrice
        '
        Me.txtExpectedKPrice.Location = New System.Drawing.Point(159, 264)
        Me.txtExpectedKPrice.Name = "txtExpectedKPrice"
        Me.txtExpectedKPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtExpectedKPrice.TabIndex = 70
        Me.txtExpectedKPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpectedPPrice
        '
        Me.txtExpectedPPrice.Location = New System.Drawing.Point(159, 241)
        Me.txtExpectedPPrice.Name = "txtExpectedPPrice"
        Me.txtExpectedPPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtExpectedPPrice.TabIndex = 69
        Me.txtExpectedPPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label54.Location = New System.Drawing.Point(9, 245)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(138, 13)
        Me.Label54.TabIndex = 61
        Me.Label54.Text = "Expected Phosphorus Price"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label38.Location = New System.Drawing.Point(226, 222)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(41, 13)
        Me.Label38.TabIndex = 42
        Me.Label38.Text = "months"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label39.Location = New System.Drawing.Point(10, 222)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(75, 13)
        Me.Label39.TabIndex = 14
        Me.Label39.Text = "Interest Period"
        '
        'txtInterestPeriod
        '
        Me.txtInterestPeriod.Location = New System.Drawing.Point(159, 218)
        Me.txtInterestPeriod.Name = "txtInterestPeriod"
        Me.txtInterestPeriod.Size = New System.Drawing.Size(60, 20)
        Me.txtInterestPeriod.TabIndex = 59
        Me.txtInterestPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label40.Location = New System.Drawing.Point(225, 197)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(57, 13)
        Me.Label40.TabIndex = 39
        Me.Label40.Text = "per annum"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label41.Location = New System.Drawing.Point(10, 198)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(68, 13)
        Me.Label41.TabIndex = 12
        Me.Label41.Text = "Interest Rate"
        '
        'txtInterestRate
        '
        Me.txtInterestRate.Location = New System.Drawing.Point(159, 195)
        Me.txtInterestRate.Name = "txtInterestRate"
        Me.txtInterestRate.Size = New System.Drawing.Size(60, 20)
        Me.txtInterestRate.TabIndex = 58
        Me.txtInterestRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label42.Location = New System.Drawing.Point(212, 43)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(87, 13)
        Me.Label42.TabIndex = 36
        Me.Label42.Text = "$ per tonne grain"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label43.Location = New System.Drawing.Point(9, 46)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(107, 13)
        Me.Label43.TabIndex = 10
        Me.Label43.Text = "Expected Grain Price"
        '
        'txtExpectedGrainPrice
        '
        Me.txtExpectedGrainPrice.Location = New System.Drawing.Point(146, 41)
        Me.txtExpectedGrainPrice.Name = "txtExpectedGrainPrice"
        Me.txtExpectedGrainPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtExpectedGrainPrice.TabIndex = 52
        Me.txtExpectedGrainPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label44.Location = New System.Drawing.Point(340, 97)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(27, 13)
        Me.Label44.TabIndex = 33
        Me.Label44.Text = "t/ha"
        '
        'cboCropType
        '
        Me.cboCropType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCropType.FormattingEnabled = True
        Me.cboCropType.Location = New System.Drawing.Point(146, 16)
        Me.cboCropType.Name = "cboCropType"
        Me.cboCropType.Size = New System.Drawing.Size(227, 21)
        Me.cboCropType.TabIndex = 50
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label45.Location = New System.Drawing.Point(9, 99)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(64, 13)
        Me.Label45.TabIndex = 8
        Me.Label45.Text = "Target Yield"
        '
        'txtTargetYield
        '
        Me.txtTargetYield.Enabled = False
        Me.txtTargetYield.Location = New System.Drawing.Point(207, 94)
        Me.txtTargetYield.Name = "txtTargetYield"
        Me.txtTargetYield.Size = New System.Drawing.Size(60, 20)
        Me.txtTargetYield.TabIndex = 54
        Me.txtTargetYield.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label46.Location = New System.Drawing.Point(9, 22)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(56, 13)
        Me.Label46.TabIndex = 6
        Me.Label46.Text = "Crop Type"
        '
        'WizardPage_WAPasture
        '
        Me.WizardPage_WAPasture.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage_WAPasture.AntiAlias = False
        Me.WizardPage_WAPasture.Controls.Add(Me.Label29)
        Me.WizardPage_WAPasture.Controls.Add(Me.Label30)
        Me.WizardPage_WAPasture.Controls.Add(Me.txtBuildUpPd)
        Me.WizardPage_WAPasture.Controls.Add(Me.cboRainfall)
        Me.WizardPage_WAPasture.Controls.Add(Me.cboPastureComposition)
        Me.WizardPage_WAPasture.Controls.Add(Me.Label31)
        Me.WizardPage_WAPasture.Controls.Add(Me.Label32)
        Me.WizardPage_WAPasture.Controls.Add(Me.Label33)
        Me.WizardPage_WAPasture.Controls.Add(Me.txtSoilBuildUpDepth)
        Me.WizardPage_WAPasture.Controls.Add(Me.Label34)
        Me.WizardPage_WAPasture.Controls.Add(Me.Label35)
        Me.WizardPage_WAPasture.Controls.Add(Me.txtStockingRateTarget)
        Me.WizardPage_WAPasture.Controls.Add(Me.cboSoilTexture)
        Me.WizardPage_WAPasture.Controls.Add(Me.Label36)
        Me.WizardPage_WAPasture.Controls.Add(Me.Label37)
        Me.WizardPage_WAPasture.FinishButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.[True]
        Me.WizardPage_WAPasture.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_WAPasture.Name = "WizardPage_WAPasture"
        Me.WizardPage_WAPasture.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.[True]
        Me.WizardPage_WAPasture.NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.[True]
        Me.WizardPage_WAPasture.PageDescription = "Enter Western Australia Broadacre Pasture Parameters"
        Me.WizardPage_WAPasture.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_WAPasture.Size = New System.Drawing.Size(762, 515)
        Me.WizardPage_WAPasture.Style.Class = ""
        Me.WizardPage_WAPasture.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_WAPasture.StyleMouseDown.Class = ""
        Me.WizardPage_WAPasture.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_WAPasture.StyleMouseOver.Class = ""
        Me.WizardPage_WAPasture.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_WAPasture.TabIndex = 17
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label29.Location = New System.Drawing.Point(224, 160)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(32, 13)
        Me.Label29.TabIndex = 60
        Me.Label29.Text = "years"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label30.Location = New System.Drawing.Point(21, 161)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(108, 13)
        Me.Label30.TabIndex = 59
        Me.Label30.Text = "Build Up/Devt Period"
        '
        'txtBuildUpPd
        '
        Me.txtBuildUpPd.Location = New System.Drawing.Point(158, 156)
        Me.txtBuildUpPd.Name = "txtBuildUpPd"
        Me.txtBuildUpPd.Size = New System.Drawing.Size(60, 20)
        Me.txtBuildUpPd.TabIndex = 58
        Me.txtBuildUpPd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboRainfall
        '
        Me.cboRainfall.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRainfall.FormattingEnabled = True
        Me.cboRainfall.Location = New System.Drawing.Point(158, 82)
        Me.cboRainfall.Name = "cboRainfall"
        Me.cboRainfall.Size = New System.Drawing.Size(227, 21)
        Me.cboRainfall.TabIndex = 50
        '
        'cboPastureComposition
        '
        Me.cboPastureComposition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPastureComposition.FormattingEnabled = True
        Me.cboPastureComposition.Location = New System.Drawing.Point(158, 57)
        Me.cboPastureComposition.Name = "cboPastureComposition"
        Me.cboPastureComposition.Size = New System.Drawing.Size(227, 21)
        Me.cboPastureComposition.TabIndex = 49
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label31.Location = New System.Drawing.Point(21, 64)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(103, 13)
        Me.Label31.TabIndex = 55
        Me.Label31.Text = "Pasture Composition"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label32.Location = New System.Drawing.Point(224, 136)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(21, 13)
        Me.Label32.TabIndex = 54
        Me.Label32.Text = "cm"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label33.Location = New System.Drawing.Point(21, 137)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(133, 13)
        Me.Label33.TabIndex = 53
        Me.Label33.Text = "Target Soil Build Up Depth"
        '
        'txtSoilBuildUpDepth
        '
        Me.txtSoilBuildUpDepth.Location = New System.Drawing.Point(158, 132)
        Me.txtSoilBuildUpDepth.Name = "txtSoilBuildUpDepth"
        Me.txtSoilBuildUpDepth.Size = New System.Drawing.Size(60, 20)
        Me.txtSoilBuildUpDepth.TabIndex = 52
        Me.txtSoilBuildUpDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label34.Location = New System.Drawing.Point(224, 110)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(41, 13)
        Me.Label34.TabIndex = 51
        Me.Label34.Text = "dse/ha"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label35.Location = New System.Drawing.Point(21, 113)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(109, 13)
        Me.Label35.TabIndex = 50
        Me.Label35.Text = "Stocking Rate Target"
        '
        'txtStockingRateTarget
        '
        Me.txtStockingRateTarget.Location = New System.Drawing.Point(158, 108)
        Me.txtStockingRateTarget.Name = "txtStockingRateTarget"
        Me.txtStockingRateTarget.Size = New System.Drawing.Size(60, 20)
        Me.txtStockingRateTarget.TabIndex = 51
        Me.txtStockingRateTarget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboSoilTexture
        '
        Me.cboSoilTexture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSoilTexture.FormattingEnabled = True
        Me.cboSoilTexture.Location = New System.Drawing.Point(158, 32)
        Me.cboSoilTexture.Name = "cboSoilTexture"
        Me.cboSoilTexture.Size = New System.Drawing.Size(227, 21)
        Me.cboSoilTexture.TabIndex = 48
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label36.Location = New System.Drawing.Point(21, 89)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(70, 13)
        Me.Label36.TabIndex = 47
        Me.Label36.Text = "Rainfall Zone"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label37.Location = New System.Drawing.Point(21, 38)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(63, 13)
        Me.Label37.TabIndex = 46
        Me.Label37.Text = "Soil Texture"
        '
        'WizardPage_SoilGenericLookup
        '
        Me.WizardPage_SoilGenericLookup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage_SoilGenericLookup.Controls.Add(Me.GroupBox6)
        Me.WizardPage_SoilGenericLookup.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_SoilGenericLookup.Name = "WizardPage_SoilGenericLookup"
        Me.WizardPage_SoilGenericLookup.PageDescription = "Supply Additional Model parameters."
        Me.WizardPage_SoilGenericLookup.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_SoilGenericLookup.Size = New System.Drawing.Size(762, 515)
        Me.WizardPage_SoilGenericLookup.Style.Class = ""
        Me.WizardPage_SoilGenericLookup.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_SoilGenericLookup.StyleMouseDown.Class = ""
        Me.WizardPage_SoilGenericLookup.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_SoilGenericLookup.StyleMouseOver.Class = ""
        Me.WizardPage_SoilGenericLookup.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_SoilGenericLookup.TabIndex = 15
        Me.WizardPage_SoilGenericLookup.Text = "Generic Soil Evaluation Model"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.text_ExchangeableHydrogen)
        Me.GroupBox6.Controls.Add(Me.text_SodiumBaseSaturation)
        Me.GroupBox6.Controls.Add(Me.label_Depth)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(397, 80)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Overrides"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label21.Location = New System.Drawing.Point(9, 46)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(135, 13)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "Exchangeable Hydrogen %"
        '
        'text_ExchangeableHydrogen
        '
        Me.text_ExchangeableHydrogen.Location = New System.Drawing.Point(146, 41)
        Me.text_ExchangeableHydrogen.Name = "text_ExchangeableHydrogen"
        Me.text_ExchangeableHydrogen.Size = New System.Drawing.Size(60, 20)
        Me.text_ExchangeableHydrogen.TabIndex = 8
        '
        'text_SodiumBaseSaturation
        '
        Me.text_SodiumBaseSaturation.Location = New System.Drawing.Point(146, 18)
        Me.text_SodiumBaseSaturation.Name = "text_SodiumBaseSaturation"
        Me.text_SodiumBaseSaturation.Size = New System.Drawing.Size(60, 20)
        Me.text_SodiumBaseSaturation.TabIndex = 7
        '
        'label_Depth
        '
        Me.label_Depth.AutoSize = True
        Me.label_Depth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Depth.Location = New System.Drawing.Point(9, 22)
        Me.label_Depth.Name = "label_Depth"
        Me.label_Depth.Size = New System.Drawing.Size(131, 13)
        Me.label_Depth.TabIndex = 6
        Me.label_Depth.Text = "Sodium Base Saturation %"
        '
        'WizardPage_Finalise
        '
        Me.WizardPage_Finalise.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage_Finalise.AntiAlias = False
        Me.WizardPage_Finalise.Controls.Add(Me.lblGeneration)
        Me.WizardPage_Finalise.Controls.Add(Me.pbrGeneration)
        Me.WizardPage_Finalise.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_Finalise.Name = "WizardPage_Finalise"
        Me.WizardPage_Finalise.PageDescription = "The evaluation parameters have been collected and the Recommendation is now being " & _
            "generated.  This may take several minutes to complete."
        Me.WizardPage_Finalise.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_Finalise.Size = New System.Drawing.Size(762, 515)
        Me.WizardPage_Finalise.Style.Class = ""
        Me.WizardPage_Finalise.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_Finalise.StyleMouseDown.Class = ""
        Me.WizardPage_Finalise.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_Finalise.StyleMouseOver.Class = ""
        Me.WizardPage_Finalise.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_Finalise.TabIndex = 13
        '
        'lblGeneration
        '
        Me.lblGeneration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblGeneration.Location = New System.Drawing.Point(5, 0)
        Me.lblGeneration.Name = "lblGeneration"
        Me.lblGeneration.Size = New System.Drawing.Size(200, 16)
        Me.lblGeneration.TabIndex = 7
        Me.lblGeneration.Text = "Evaluation generation progress"
        '
        'pbrGeneration
        '
        Me.pbrGeneration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbrGeneration.Location = New System.Drawing.Point(5, 20)
        Me.pbrGeneration.Name = "pbrGeneration"
        Me.pbrGeneration.Size = New System.Drawing.Size(752, 12)
        Me.pbrGeneration.TabIndex = 6
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'frmWizardEvaluationSoilMate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 645)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "frmWizardEvaluationSoilMate"
        Me.ShowInTaskbar = False
        Me.Text = "SoilMate Evaluation Wizard"
        Me.wizard_Main.ResumeLayout(False)
        Me.WizardPage_RecommendationName.ResumeLayout(False)
        Me.WizardPage_RecommendationName.PerformLayout()
        Me.group_FarmPaddock.ResumeLayout(False)
        Me.group_FarmPaddock.PerformLayout()
        Me.WizardPage_EvaluationParameters.ResumeLayout(False)
        Me.WizardPage_EvaluationParameters.PerformLayout()
        CType(Me.date_SowingCotPlant, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_Evaluation.ResumeLayout(False)
        Me.group_Evaluation.PerformLayout()
        Me.WizardPage_GrainModel.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grid_grainSurface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1FlexGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_GrainSample.ResumeLayout(False)
        Me.group_GrainSample.PerformLayout()
        CType(Me.date_GrainPlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_GrainHarvestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_GrainSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_GrainProfileAssociated.ResumeLayout(False)
        CType(Me.grid_GrainAssociatedProfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_GrainAssociatedProfile1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage_CottonModel.ResumeLayout(False)
        Me.WizardPage_CottonModel.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.grid_CottonSurfaceProfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1FlexGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_CottonProfileAssociated.ResumeLayout(False)
        CType(Me.grid_CottonAssociatedProfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_CottonAssociatedProfile1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_CottonSample.ResumeLayout(False)
        Me.group_CottonSample.PerformLayout()
        CType(Me.date_CottonPlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_CottonHarvestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_CottonSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage_PaddockHistory.ResumeLayout(False)
        Me.group_PastPaddockCrop.ResumeLayout(False)
        Me.group_Manure.ResumeLayout(False)
        Me.group_Manure.PerformLayout()
        Me.WizardPage_Advanced.ResumeLayout(False)
        CType(Me.grid_AdvancedLabTestResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_AdvancedLabTests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage_SugarModel.ResumeLayout(False)
        Me.WizardPage_SugarModel.PerformLayout()
        Me.group_Overrides.ResumeLayout(False)
        Me.group_Overrides.PerformLayout()
        Me.group_Sample.ResumeLayout(False)
        Me.group_Sample.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.WizardPage_WAGrain.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.WizardPage_WAPasture.ResumeLayout(False)
        Me.WizardPage_WAPasture.PerformLayout()
        Me.WizardPage_SoilGenericLookup.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.WizardPage_Finalise.ResumeLayout(False)
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
