Partial Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardEvaluationSoilMate))
        Me.group_GrainSample.Size = New System.Drawing.Size(752, 220)
        Me.group_GrainSample.TabIndex = 8
        Me.group_GrainSample.TabStop = False
        Me.group_GrainSample.Text = "Sample Details"
        '
        'text_OverrideNTransferEfficiencyHigh
        '
        Me.text_OverrideNTransferEfficiencyHigh.Enabled = False
        Me.text_OverrideNTransferEfficiencyHigh.Location = New System.Drawing.Point(223, 154)
        Me.text_OverrideNTransferEfficiencyHigh.Name = "text_OverrideNTransferEfficiencyHigh"
        Me.text_OverrideNTransferEfficiencyHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_OverrideNTransferEfficiencyHigh.TabIndex = 44
        Me.text_OverrideNTransferEfficiencyHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_OverrideNTransferEfficiencyLow
        '
        Me.text_OverrideNTransferEfficiencyLow.Enabled = False
        Me.text_OverrideNTransferEfficiencyLow.Location = New System.Drawing.Point(96, 154)
        Me.text_OverrideNTransferEfficiencyLow.Name = "text_OverrideNTransferEfficiencyLow"
        Me.text_OverrideNTransferEfficiencyLow.Size = New System.Drawing.Size(60, 20)
        Me.text_OverrideNTransferEfficiencyLow.TabIndex = 42
        Me.text_OverrideNTransferEfficiencyLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_OverrideNTransferEfficiency
        '
        Me.label_OverrideNTransferEfficiency.AutoSize = True
        Me.label_OverrideNTransferEfficiency.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_OverrideNTransferEfficiency.Location = New System.Drawing.Point(8, 158)
        Me.label_OverrideNTransferEfficiency.Name = "label_OverrideNTransferEfficiency"
        Me.label_OverrideNTransferEfficiency.Size = New System.Drawing.Size(40, 13)
        Me.label_OverrideNTransferEfficiency.TabIndex = 41
        Me.label_OverrideNTransferEfficiency.Text = "NTE %"
        '
        'text_OverrideNTransferEfficiency
        '
        Me.text_OverrideNTransferEfficiency.Location = New System.Drawing.Point(160, 154)
        Me.text_OverrideNTransferEfficiency.Name = "text_OverrideNTransferEfficiency"
        Me.text_OverrideNTransferEfficiency.Size = New System.Drawing.Size(60, 20)
        Me.text_OverrideNTransferEfficiency.TabIndex = 43
        Me.text_OverrideNTransferEfficiency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetOilHigh
        '
        Me.text_GrainTargetOilHigh.Location = New System.Drawing.Point(223, 110)
        Me.text_GrainTargetOilHigh.Name = "text_GrainTargetOilHigh"
        Me.text_GrainTargetOilHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetOilHigh.TabIndex = 40
        Me.text_GrainTargetOilHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetOilLow
        '
        Me.text_GrainTargetOilLow.Location = New System.Drawing.Point(96, 110)
        Me.text_GrainTargetOilLow.Name = "text_GrainTargetOilLow"
        Me.text_GrainTargetOilLow.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetOilLow.TabIndex = 39
        Me.text_GrainTargetOilLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetOil
        '
        Me.text_GrainTargetOil.Location = New System.Drawing.Point(160, 110)
        Me.text_GrainTargetOil.Name = "text_GrainTargetOil"
        Me.text_GrainTargetOil.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetOil.TabIndex = 38
        Me.text_GrainTargetOil.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTargetOil
        '
        Me.lblTargetOil.AutoSize = True
        Me.lblTargetOil.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTargetOil.Location = New System.Drawing.Point(8, 114)
        Me.lblTargetOil.Name = "lblTargetOil"
        Me.lblTargetOil.Size = New System.Drawing.Size(53, 13)
        Me.lblTargetOil.TabIndex = 37
        Me.lblTargetOil.Text = "Target Oil"
        '
        'text_YieldVariance
        '
        Me.text_YieldVariance.Enabled = False
        Me.text_YieldVariance.Location = New System.Drawing.Point(245, 178)
        Me.text_YieldVariance.Name = "text_YieldVariance"
        Me.text_YieldVariance.Size = New System.Drawing.Size(38, 20)
        Me.text_YieldVariance.TabIndex = 36
        '
        'chkVariance
        '
        Me.chkVariance.AutoSize = True
        Me.chkVariance.Location = New System.Drawing.Point(133, 181)
        Me.chkVariance.Name = "chkVariance"
        Me.chkVariance.Size = New System.Drawing.Size(111, 17)
        Me.chkVariance.TabIndex = 35
        Me.chkVariance.Text = "Yield Variance (%)"
        Me.chkVariance.UseVisualStyleBackColor = True
        '
        'combo_GrowthStage
        '
        Me.combo_GrowthStage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_GrowthStage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_GrowthStage.Enabled = False
        Me.combo_GrowthStage.Location = New System.Drawing.Point(423, 89)
        Me.combo_GrowthStage.Name = "combo_GrowthStage"
        Me.combo_GrowthStage.Size = New System.Drawing.Size(179, 21)
        Me.combo_GrowthStage.TabIndex = 34
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(312, 92)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 13)
        Me.Label18.TabIndex = 33
        Me.Label18.Text = "Growth Stage"
        '
        'chk_InCropN
        '
        Me.chk_InCropN.AutoSize = True
        Me.chk_InCropN.Location = New System.Drawing.Point(316, 68)
        Me.chk_InCropN.Name = "chk_InCropN"
        Me.chk_InCropN.Size = New System.Drawing.Size(322, 17)
        Me.chk_InCropN.TabIndex = 32
        Me.chk_InCropN.Text = "In-Crop N ? (Use Harvest Index and Uptake Efficiency below?)"
        Me.chk_InCropN.UseVisualStyleBackColor = True
        '
        'text_UptakeEfficiency
        '
        Me.text_UptakeEfficiency.Enabled = False
        Me.text_UptakeEfficiency.Location = New System.Drawing.Point(423, 138)
        Me.text_UptakeEfficiency.Name = "text_UptakeEfficiency"
        Me.text_UptakeEfficiency.Size = New System.Drawing.Size(55, 20)
        Me.text_UptakeEfficiency.TabIndex = 31
        Me.text_UptakeEfficiency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(314, 142)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 13)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "Uptake Efficiency (%)"
        '
        'text_HarvestIndex
        '
        Me.text_HarvestIndex.Enabled = False
        Me.text_HarvestIndex.Location = New System.Drawing.Point(423, 114)
        Me.text_HarvestIndex.Name = "text_HarvestIndex"
        Me.text_HarvestIndex.Size = New System.Drawing.Size(55, 20)
        Me.text_HarvestIndex.TabIndex = 29
        Me.text_HarvestIndex.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(314, 117)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 13)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Harvest Index (%)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(238, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "High"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(165, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Expected"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(113, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Low"
        '
        'text_GrainTargetProteinHigh
        '
        Me.text_GrainTargetProteinHigh.Location = New System.Drawing.Point(223, 132)
        Me.text_GrainTargetProteinHigh.Name = "text_GrainTargetProteinHigh"
        Me.text_GrainTargetProteinHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetProteinHigh.TabIndex = 19
        Me.text_GrainTargetProteinHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetYieldHigh
        '
        Me.text_GrainTargetYieldHigh.Location = New System.Drawing.Point(223, 88)
        Me.text_GrainTargetYieldHigh.Name = "text_GrainTargetYieldHigh"
        Me.text_GrainTargetYieldHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetYieldHigh.TabIndex = 18
        Me.text_GrainTargetYieldHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetProteinLow
        '
        Me.text_GrainTargetProteinLow.Location = New System.Drawing.Point(96, 132)
        Me.text_GrainTargetProteinLow.Name = "text_GrainTargetProteinLow"
        Me.text_GrainTargetProteinLow.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetProteinLow.TabIndex = 17
        Me.text_GrainTargetProteinLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetYieldLow
        '
        Me.text_GrainTargetYieldLow.Location = New System.Drawing.Point(96, 88)
        Me.text_GrainTargetYieldLow.Name = "text_GrainTargetYieldLow"
        Me.text_GrainTargetYieldLow.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetYieldLow.TabIndex = 16
        Me.text_GrainTargetYieldLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'date_GrainPlantingDate
        '
        Me.date_GrainPlantingDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_GrainPlantingDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.ButtonClear.Visible = True
        Me.date_GrainPlantingDate.ButtonDropDown.Visible = True
        Me.date_GrainPlantingDate.Location = New System.Drawing.Point(316, 14)
        '
        '
        '
        Me.date_GrainPlantingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_GrainPlantingDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_GrainPlantingDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_GrainPlantingDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.MonthCalendar.TodayButtonVisible = True
        Me.date_GrainPlantingDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_GrainPlantingDate.Name = "date_GrainPlantingDate"
        Me.date_GrainPlantingDate.Size = New System.Drawing.Size(132, 20)
        Me.date_GrainPlantingDate.TabIndex = 3
        '
        'date_GrainHarvestDate
        '
        Me.date_GrainHarvestDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_GrainHarvestDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.ButtonClear.Visible = True
        Me.date_GrainHarvestDate.ButtonDropDown.Visible = True
        Me.date_GrainHarvestDate.Location = New System.Drawing.Point(96, 38)
        '
        '
        '
        Me.date_GrainHarvestDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_GrainHarvestDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_GrainHarvestDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_GrainHarvestDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.MonthCalendar.TodayButtonVisible = True
        Me.date_GrainHarvestDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_GrainHarvestDate.Name = "date_GrainHarvestDate"
        Me.date_GrainHarvestDate.Size = New System.Drawing.Size(132, 20)
        Me.date_GrainHarvestDate.TabIndex = 5
        '
        'date_GrainSampleDate
        '
        Me.date_GrainSampleDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_GrainSampleDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainSampleDate.ButtonClear.Visible = True
        Me.date_GrainSampleDate.ButtonDropDown.Visible = True
        Me.date_GrainSampleDate.Location = New System.Drawing.Point(96, 14)
        '
        '
        '
        Me.date_GrainSampleDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_GrainSampleDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainSampleDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainSampleDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainSampleDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainSampleDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_GrainSampleDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_GrainSampleDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_GrainSampleDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_GrainSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_GrainSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_GrainSampleDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_GrainSampleDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainSampleDate.MonthCalendar.TodayButtonVisible = True
        Me.date_GrainSampleDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_GrainSampleDate.Name = "date_GrainSampleDate"
        Me.date_GrainSampleDate.Size = New System.Drawing.Size(132, 20)
        Me.date_GrainSampleDate.TabIndex = 1
        '
        'Label_HarvestDate
        '
        Me.Label_HarvestDate.AutoSize = True
        Me.Label_HarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_HarvestDate.Location = New System.Drawing.Point(8, 42)
        Me.Label_HarvestDate.Name = "Label_HarvestDate"
        Me.Label_HarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.Label_HarvestDate.TabIndex = 4
        Me.Label_HarvestDate.Text = "Harvest Date"
        '
        'Label_PlantingDate
        '
        Me.Label_PlantingDate.AutoSize = True
        Me.Label_PlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_PlantingDate.Location = New System.Drawing.Point(236, 18)
        Me.Label_PlantingDate.Name = "Label_PlantingDate"
        Me.Label_PlantingDate.Size = New System.Drawing.Size(71, 13)
        Me.Label_PlantingDate.TabIndex = 2
        Me.Label_PlantingDate.Text = "Planting Date"
        '
        'Label_SampleDate
        '
        Me.Label_SampleDate.AutoSize = True
        Me.Label_SampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_SampleDate.Location = New System.Drawing.Point(8, 18)
        Me.Label_SampleDate.Name = "Label_SampleDate"
        Me.Label_SampleDate.Size = New System.Drawing.Size(68, 13)
        Me.Label_SampleDate.TabIndex = 0
        Me.Label_SampleDate.Text = "Sample Date"
        '
        'button_GrainDefaults
        '
        Me.button_GrainDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_GrainDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_GrainDefaults.Location = New System.Drawing.Point(664, 13)
        Me.button_GrainDefaults.Name = "button_GrainDefaults"
        Me.button_GrainDefaults.Size = New System.Drawing.Size(75, 23)
        Me.button_GrainDefaults.TabIndex = 15
        Me.button_GrainDefaults.Text = "Defaults"
        '
        'text_GrainTargetProtein
        '
        Me.text_GrainTargetProtein.Location = New System.Drawing.Point(160, 132)
        Me.text_GrainTargetProtein.Name = "text_GrainTargetProtein"
        Me.text_GrainTargetProtein.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetProtein.TabIndex = 14
        Me.text_GrainTargetProtein.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_GrainTargetProtein
        '
        Me.label_GrainTargetProtein.AutoSize = True
        Me.label_GrainTargetProtein.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainTargetProtein.Location = New System.Drawing.Point(8, 136)
        Me.label_GrainTargetProtein.Name = "label_GrainTargetProtein"
        Me.label_GrainTargetProtein.Size = New System.Drawing.Size(74, 13)
        Me.label_GrainTargetProtein.TabIndex = 13
        Me.label_GrainTargetProtein.Text = "Target Protein"
        '
        'text_GrainTargetYield
        '
        Me.text_GrainTargetYield.Location = New System.Drawing.Point(160, 88)
        Me.text_GrainTargetYield.Name = "text_GrainTargetYield"
        Me.text_GrainTargetYield.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetYield.TabIndex = 12
        Me.text_GrainTargetYield.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_GrainTargetYield
        '
        Me.label_GrainTargetYield.AutoSize = True
        Me.label_GrainTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainTargetYield.Location = New System.Drawing.Point(8, 92)
        Me.label_GrainTargetYield.Name = "label_GrainTargetYield"
        Me.label_GrainTargetYield.Size = New System.Drawing.Size(64, 13)
        Me.label_GrainTargetYield.TabIndex = 11
        Me.label_GrainTargetYield.Text = "Target Yield"
        '
        'text_GrainBulkDensity
        '
        Me.text_GrainBulkDensity.Location = New System.Drawing.Point(644, 38)
        Me.text_GrainBulkDensity.Name = "text_GrainBulkDensity"
        Me.text_GrainBulkDensity.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainBulkDensity.TabIndex = 10
        Me.text_GrainBulkDensity.Visible = False
        '
        'label_GrainBulkDensity
        '
        Me.label_GrainBulkDensity.AutoSize = True
        Me.label_GrainBulkDensity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainBulkDensity.Location = New System.Drawing.Point(572, 42)
        Me.label_GrainBulkDensity.Name = "label_GrainBulkDensity"
        Me.label_GrainBulkDensity.Size = New System.Drawing.Size(66, 13)
        Me.label_GrainBulkDensity.TabIndex = 9
        Me.label_GrainBulkDensity.Text = "Bulk Density"
        Me.label_GrainBulkDensity.Visible = False
        '
        'text_GrainSampleDepthTo
        '
        Me.text_GrainSampleDepthTo.Location = New System.Drawing.Point(494, 39)
        Me.text_GrainSampleDepthTo.Name = "text_GrainSampleDepthTo"
        Me.text_GrainSampleDepthTo.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainSampleDepthTo.TabIndex = 8
        Me.text_GrainSampleDepthTo.Visible = False
        '
        'text_GrainSampleDepthFrom
        '
        Me.text_GrainSampleDepthFrom.Location = New System.Drawing.Point(428, 39)
        Me.text_GrainSampleDepthFrom.Name = "text_GrainSampleDepthFrom"
        Me.text_GrainSampleDepthFrom.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainSampleDepthFrom.TabIndex = 7
        Me.text_GrainSampleDepthFrom.Visible = False
        '
        'label_GrainDepth
        '
        Me.label_GrainDepth.AutoSize = True
        Me.label_GrainDepth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainDepth.Location = New System.Drawing.Point(341, 41)
        Me.label_GrainDepth.Name = "label_GrainDepth"
        Me.label_GrainDepth.Size = New System.Drawing.Size(80, 13)
        Me.label_GrainDepth.TabIndex = 6
        Me.label_GrainDepth.Text = "Depth From/To"
        Me.label_GrainDepth.Visible = False
        '
        'group_GrainProfileAssociated
        '
        Me.group_GrainProfileAssociated.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_GrainProfileAssociated.Controls.Add(Me.grid_GrainAssociatedProfile)
        Me.group_GrainProfileAssociated.Controls.Add(Me.grid_GrainAssociatedProfile1)
        Me.group_GrainProfileAssociated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_GrainProfileAssociated.Location = New System.Drawing.Point(5, 317)
        Me.group_GrainProfileAssociated.Name = "group_GrainProfileAssociated"
        Me.group_GrainProfileAssociated.Size = New System.Drawing.Size(752, 166)
        Me.group_GrainProfileAssociated.TabIndex = 7
        Me.group_GrainProfileAssociated.TabStop = False
        Me.group_GrainProfileAssociated.Text = "Associated Sample Profile Details"
        '
        'grid_GrainAssociatedProfile
        '
        Me.grid_GrainAssociatedProfile.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_GrainAssociatedProfile.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_GrainAssociatedProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_GrainAssociatedProfile.ColumnInfo = resources.GetString("grid_GrainAssociatedProfile.ColumnInfo")
        Me.grid_GrainAssociatedProfile.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_GrainAssociatedProfile.Location = New System.Drawing.Point(11, 19)
        Me.grid_GrainAssociatedProfile.Name = "grid_GrainAssociatedProfile"
        Me.grid_GrainAssociatedProfile.Rows.Count = 6
        Me.grid_GrainAssociatedProfile.Rows.DefaultSize = 20
        Me.grid_GrainAssociatedProfile.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.grid_GrainAssociatedProfile.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_GrainAssociatedProfile.ShowCursor = True
        Me.grid_GrainAssociatedProfile.ShowSort = False
        Me.grid_GrainAssociatedProfile.Size = New System.Drawing.Size(720, 137)
        Me.grid_GrainAssociatedProfile.StyleInfo = resources.GetString("grid_GrainAssociatedProfile.StyleInfo")
        Me.grid_GrainAssociatedProfile.TabIndex = 1
        '
        'grid_GrainAssociatedProfile1
        '
        Me.grid_GrainAssociatedProfile1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_GrainAssociatedProfile1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_GrainAssociatedProfile1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_GrainAssociatedProfile1.ColumnInfo = resources.GetString("grid_GrainAssociatedProfile1.ColumnInfo")
        Me.grid_GrainAssociatedProfile1.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_GrainAssociatedProfile1.Location = New System.Drawing.Point(19, 162)
        Me.grid_GrainAssociatedProfile1.Name = "grid_GrainAssociatedProfile1"
        Me.grid_GrainAssociatedProfile1.Rows.Count = 4
        Me.grid_GrainAssociatedProfile1.Rows.DefaultSize = 20
        Me.grid_GrainAssociatedProfile1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_GrainAssociatedProfile1.ShowCursor = True
        Me.grid_GrainAssociatedProfile1.ShowSort = False
        Me.grid_GrainAssociatedProfile1.Size = New System.Drawing.Size(720, 27)
        Me.grid_GrainAssociatedProfile1.StyleInfo = resources.GetString("grid_GrainAssociatedProfile1.StyleInfo")
        Me.grid_GrainAssociatedProfile1.TabIndex = 0
        Me.grid_GrainAssociatedProfile1.Visible = False
        '
        'WizardPage_CottonModel
        '
        Me.WizardPage_CottonModel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.WizardPage_CottonModel.AntiAlias = False
        Me.WizardPage_CottonModel.Controls.Add(Me.GroupBox7)
        Me.WizardPage_CottonModel.Controls.Add(Me.GroupBox5)
        Me.WizardPage_CottonModel.Controls.Add(Me.group_CottonProfileAssociated)
        Me.WizardPage_CottonModel.Controls.Add(Me.group_CottonSample)
        Me.WizardPage_CottonModel.Controls.Add(Me.combo_CottonCompactionFactor)
        Me.WizardPage_CottonModel.Controls.Add(Me.label_CottonCompactionFactor)
        Me.WizardPage_CottonModel.Controls.Add(Me.label_CottonCropType)
        Me.WizardPage_CottonModel.Controls.Add(Me.combo_CottonCropType)
        Me.WizardPage_CottonModel.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_CottonModel.Name = "WizardPage_CottonModel"
        Me.WizardPage_CottonModel.PageDescription = "Enter Cotton sample details  to be used in evaluation model"
        Me.WizardPage_CottonModel.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_CottonModel.Size = New System.Drawing.Size(762, 515)
        '
        '
        '
        Me.WizardPage_CottonModel.Style.Class = ""
        Me.WizardPage_CottonModel.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage_CottonModel.StyleMouseDown.Class = ""
        Me.WizardPage_CottonModel.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage_CottonModel.StyleMouseOver.Class = ""
        Me.WizardPage_CottonModel.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_CottonModel.TabIndex = 10
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.text_BuildUpPeriod_K)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.text_BuildUpPeriod_P)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Location = New System.Drawing.Point(4, 198)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(726, 44)
        Me.GroupBox7.TabIndex = 21
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "P and K Parameters"
        '
        'text_BuildUpPeriod_K
        '
        Me.text_BuildUpPeriod_K.Location = New System.Drawing.Point(410, 17)
        Me.text_BuildUpPeriod_K.Name = "text_BuildUpPeriod_K"
        Me.text_BuildUpPeriod_K.Size = New System.Drawing.Size(60, 20)
        Me.text_BuildUpPeriod_K.TabIndex = 75
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label28.Location = New System.Drawing.Point(294, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(112, 13)
        Me.Label28.TabIndex = 74
        Me.Label28.Text = "K Build Up Period (yrs)"
        '
        'text_BuildUpPeriod_P
        '
        Me.text_BuildUpPeriod_P.Location = New System.Drawing.Point(127, 17)
        Me.text_BuildUpPeriod_P.Name = "text_BuildUpPeriod_P"
        Me.text_BuildUpPeriod_P.Size = New System.Drawing.Size(60, 20)
        Me.text_BuildUpPeriod_P.TabIndex = 73
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label27.Location = New System.Drawing.Point(11, 20)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(112, 13)
        Me.Label27.TabIndex = 72
        Me.Label27.Text = "P Build Up Period (yrs)"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.grid_CottonSurfaceProfile)
        Me.GroupBox5.Controls.Add(Me.C1FlexGrid3)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(3, 248)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(752, 75)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Surface Sample Profile Details"
        '
        'grid_CottonSurfaceProfile
        '
        Me.grid_CottonSurfaceProfile.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_CottonSurfaceProfile.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_CottonSurfaceProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_CottonSurfaceProfile.ColumnInfo = resources.GetString("grid_CottonSurfaceProfile.ColumnInfo")
        Me.grid_CottonSurfaceProfile.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_CottonSurfaceProfile.Location = New System.Drawing.Point(9, 19)
        Me.grid_CottonSurfaceProfile.Name = "grid_CottonSurfaceProfile"
        Me.grid_CottonSurfaceProfile.Rows.Count = 2
        Me.grid_CottonSurfaceProfile.Rows.DefaultSize = 20
        Me.grid_CottonSurfaceProfile.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_CottonSurfaceProfile.ShowCursor = True
        Me.grid_CottonSurfaceProfile.ShowSort = False
        Me.grid_CottonSurfaceProfile.Size = New System.Drawing.Size(720, 50)
        Me.grid_CottonSurfaceProfile.StyleInfo = resources.GetString("grid_CottonSurfaceProfile.StyleInfo")
        Me.grid_CottonSurfaceProfile.TabIndex = 2
        '
        'C1FlexGrid3
        '
        Me.C1FlexGrid3.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.C1FlexGrid3.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.C1FlexGrid3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C1FlexGrid3.ColumnInfo = resources.GetString("C1FlexGrid3.ColumnInfo")
        Me.C1FlexGrid3.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.C1FlexGrid3.Location = New System.Drawing.Point(6, 153)
        Me.C1FlexGrid3.Name = "C1FlexGrid3"
        Me.C1FlexGrid3.Rows.Count = 4
        Me.C1FlexGrid3.Rows.DefaultSize = 20
        Me.C1FlexGrid3.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.C1FlexGrid3.ShowCursor = True
        Me.C1FlexGrid3.ShowSort = False
        Me.C1FlexGrid3.Size = New System.Drawing.Size(723, 0)
        Me.C1FlexGrid3.StyleInfo = resources.GetString("C1FlexGrid3.StyleInfo")
        Me.C1FlexGrid3.TabIndex = 0
        Me.C1FlexGrid3.Visible = False
        '
        'group_CottonProfileAssociated
        '
        Me.group_CottonProfileAssociated.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_CottonProfileAssociated.Controls.Add(Me.grid_CottonAssociatedProfile)
        Me.group_CottonProfileAssociated.Controls.Add(Me.grid_CottonAssociatedProfile1)
        Me.group_CottonProfileAssociated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_CottonProfileAssociated.Location = New System.Drawing.Point(5, 328)
        Me.group_CottonProfileAssociated.Name = "group_CottonProfileAssociated"
        Me.group_CottonProfileAssociated.Size = New System.Drawing.Size(752, 168)
        Me.group_CottonProfileAssociated.TabIndex = 9
        Me.group_CottonProfileAssociated.TabStop = False
        Me.group_CottonProfileAssociated.Text = "Associated Sample Profile Details"
        '
        'grid_CottonAssociatedProfile
        '
        Me.grid_CottonAssociatedProfile.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_CottonAssociatedProfile.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_CottonAssociatedProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_CottonAssociatedProfile.ColumnInfo = resources.GetString("grid_CottonAssociatedProfile.ColumnInfo")
        Me.grid_CottonAssociatedProfile.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_CottonAssociatedProfile.Location = New System.Drawing.Point(9, 19)
        Me.grid_CottonAssociatedProfile.Name = "grid_CottonAssociatedProfile"
        Me.grid_CottonAssociatedProfile.Rows.Count = 6
        Me.grid_CottonAssociatedProfile.Rows.DefaultSize = 20
        Me.grid_CottonAssociatedProfile.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_CottonAssociatedProfile.ShowCursor = True
        Me.grid_CottonAssociatedProfile.ShowSort = False
        Me.grid_CottonAssociatedProfile.Size = New System.Drawing.Size(720, 143)
        Me.grid_CottonAssociatedProfile.StyleInfo = resources.GetString("grid_CottonAssociatedProfile.StyleInfo")
        Me.grid_CottonAssociatedProfile.TabIndex = 2
        '
        'grid_CottonAssociatedProfile1
        '
        Me.grid_CottonAssociatedProfile1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_CottonAssociatedProfile1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_CottonAssociatedProfile1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_CottonAssociatedProfile1.ColumnInfo = resources.GetString("grid_CottonAssociatedProfile1.ColumnInfo")
        Me.grid_CottonAssociatedProfile1.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_CottonAssociatedProfile1.Location = New System.Drawing.Point(6, 153)
        Me.grid_CottonAssociatedProfile1.Name = "grid_CottonAssociatedProfile1"
        Me.grid_CottonAssociatedProfile1.Rows.Count = 4
        Me.grid_CottonAssociatedProfile1.Rows.DefaultSize = 20
        Me.grid_CottonAssociatedProfile1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_CottonAssociatedProfile1.ShowCursor = True
        Me.grid_CottonAssociatedProfile1.ShowSort = False
        Me.grid_CottonAssociatedProfile1.Size = New System.Drawing.Size(723, 35)
        Me.grid_CottonAssociatedProfile1.StyleInfo = resources.GetString("grid_CottonAssociatedProfile1.StyleInfo")
        Me.grid_CottonAssociatedProfile1.TabIndex = 0
        Me.grid_CottonAssociatedProfile1.Visible = False
        '
        'group_CottonSample
        '
        Me.group_CottonSample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_CottonSample.Controls.Add(Me.text_VarianceCotton)
        Me.group_CottonSample.Controls.Add(Me.chkVarianceCotton)
        Me.group_CottonSample.Controls.Add(Me.lblRegions)
        Me.group_CottonSample.Controls.Add(Me.Label24)
        Me.group_CottonSample.Controls.Add(Me.combo_SoilStructureFactor)
        Me.group_CottonSample.Controls.Add(Me.Label25)
        Me.group_CottonSample.Controls.Add(Me.combo_SoilTypeFactor)
        Me.group_CottonSample.Controls.Add(Me.Label22)
        Me.group_CottonSample.Controls.Add(Me.combo_PreviousCropFactor)
        Me.group_CottonSample.Controls.Add(Me.Label23)
        Me.group_CottonSample.Controls.Add(Me.combo_ProductionType)
        Me.group_CottonSample.Controls.Add(Me.Label26)
        Me.group_CottonSample.Controls.Add(Me.combo_RegionClimate)
        Me.group_CottonSample.Controls.Add(Me.Label16)
        Me.group_CottonSample.Controls.Add(Me.Label15)
        Me.group_CottonSample.Controls.Add(Me.Label11)
        Me.group_CottonSample.Controls.Add(Me.text_CottonTargetYieldHigh)
        Me.group_CottonSample.Controls.Add(Me.text_CottonTargetYieldLow)
        Me.group_CottonSample.Controls.Add(Me.date_CottonPlantingDate)
        Me.group_CottonSample.Controls.Add(Me.date_CottonHarvestDate)
        Me.group_CottonSample.Controls.Add(Me.date_CottonSampleDate)
        Me.group_CottonSample.Controls.Add(Me.text_cottonNAppliedPostplant)
        Me.group_CottonSample.Controls.Add(Me.label_cottonNAppliedPostplant)
        Me.group_CottonSample.Controls.Add(Me.text_cottonNAppliedPreplant)
        Me.group_CottonSample.Controls.Add(Me.label_cottonNAppliedPreplant)
        Me.group_CottonSample.Controls.Add(Me.Label_CottonHarvestDate)
        Me.group_CottonSample.Controls.Add(Me.Label_CottonPlantingDate)
        Me.group_CottonSample.Controls.Add(Me.Label_CottonSampleDate)
        Me.group_CottonSample.Controls.Add(Me.button_CottonDefaults)
        Me.group_CottonSample.Controls.Add(Me.text_CottonTargetYield)
        Me.group_CottonSample.Controls.Add(Me.label_CottonTargetYield)
        Me.group_CottonSample.Controls.Add(Me.text_CottonBulkDensity)
        Me.group_CottonSample.Controls.Add(Me.label_CottonBulkDensity)
        Me.group_CottonSample.Controls.Add(Me.text_CottonSampleDepthTo)
        Me.group_CottonSample.Controls.Add(Me.text_CottonSampleDepthFrom)
        Me.group_CottonSample.Controls.Add(Me.label_CottonDepth)
        Me.group_CottonSample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_CottonSample.Location = New System.Drawing.Point(5, 3)
        Me.group_CottonSample.Name = "group_CottonSample"
        Me.group_CottonSample.Size = New System.Drawing.Size(752, 192)
        Me.group_CottonSample.TabIndex = 8
        Me.group_CottonSample.TabStop = False
        Me.group_CottonSample.Text = "Sample Details"
        '
        'text_VarianceCotton
        '
        Me.text_VarianceCotton.Enabled = False
        Me.text_VarianceCotton.Location = New System.Drawing.Point(439, 85)
        Me.text_VarianceCotton.Name = "text_VarianceCotton"
        Me.text_VarianceCotton.Size = New System.Drawing.Size(38, 20)
        Me.text_VarianceCotton.TabIndex = 87
        '
        'chkVarianceCotton
        '
        Me.chkVarianceCotton.AutoSize = True
        Me.chkVarianceCotton.Location = New System.Drawing.Point(318, 88)
        Me.chkVarianceCotton.Name = "chkVarianceCotton"
        Me.chkVarianceCotton.Size = New System.Drawing.Size(111, 17)
        Me.chkVarianceCotton.TabIndex = 86
        Me.chkVarianceCotton.Text = "Yield Variance (%)"
        Me.chkVarianceCotton.UseVisualStyleBackColor = True
        '
        'lblRegions
        '
        Me.lblRegions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegions.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblRegions.Location = New System.Drawing.Point(521, 162)
        Me.lblRegions.Name = "lblRegions"
        Me.lblRegions.Size = New System.Drawing.Size(186, 27)
        Me.lblRegions.TabIndex = 84
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label24.Location = New System.Drawing.Point(253, 169)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 13)
        Me.Label24.TabIndex = 68
        Me.Label24.Text = "Soil Structure Factor"
        '
        'combo_SoilStructureFactor
        '
        Me.combo_SoilStructureFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_SoilStructureFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilStructureFactor.Location = New System.Drawing.Point(359, 162)
        Me.combo_SoilStructureFactor.Name = "combo_SoilStructureFactor"
        Me.combo_SoilStructureFactor.Size = New System.Drawing.Size(124, 21)
        Me.combo_SoilStructureFactor.TabIndex = 69
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label25.Location = New System.Drawing.Point(270, 146)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 13)
        Me.Label25.TabIndex = 66
        Me.Label25.Text = "Soil Type Factor"
        '
        'combo_SoilTypeFactor
        '
        Me.combo_SoilTypeFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_SoilTypeFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilTypeFactor.Location = New System.Drawing.Point(359, 140)
        Me.combo_SoilTypeFactor.Name = "combo_SoilTypeFactor"
        Me.combo_SoilTypeFactor.Size = New System.Drawing.Size(124, 21)
        Me.combo_SoilTypeFactor.TabIndex = 67
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label22.Location = New System.Drawing.Point(6, 169)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(106, 13)
        Me.Label22.TabIndex = 64
        Me.Label22.Text = "Previous Crop Factor"
        '
        'combo_PreviousCropFactor
        '
        Me.combo_PreviousCropFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PreviousCropFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PreviousCropFactor.Location = New System.Drawing.Point(124, 162)
        Me.combo_PreviousCropFactor.Name = "combo_PreviousCropFactor"
        Me.combo_PreviousCropFactor.Size = New System.Drawing.Size(124, 21)
        Me.combo_PreviousCropFactor.TabIndex = 65
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label23.Location = New System.Drawing.Point(8, 146)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(85, 13)
        Me.Label23.TabIndex = 62
        Me.Label23.Text = "Production Type"
        '
        'combo_ProductionType
        '
        Me.combo_ProductionType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_ProductionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_ProductionType.Location = New System.Drawing.Point(124, 140)
        Me.combo_ProductionType.Name = "combo_ProductionType"
        Me.combo_ProductionType.Size = New System.Drawing.Size(124, 21)
        Me.combo_ProductionType.TabIndex = 63
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label26.Location = New System.Drawing.Point(499, 146)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(78, 13)
        Me.Label26.TabIndex = 60
        Me.Label26.Text = "Region Climate"
        '
        'combo_RegionClimate
        '
        Me.combo_RegionClimate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_RegionClimate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_RegionClimate.Location = New System.Drawing.Point(591, 140)
        Me.combo_RegionClimate.Name = "combo_RegionClimate"
        Me.combo_RegionClimate.Size = New System.Drawing.Size(124, 21)
        Me.combo_RegionClimate.TabIndex = 61
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(264, 71)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 13)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "High"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(193, 71)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(52, 13)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "Expected"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Location = New System.Drawing.Point(141, 71)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Low"
        '
        'text_CottonTargetYieldHigh
        '
        Me.text_CottonTargetYieldHigh.Location = New System.Drawing.Point(252, 87)
        Me.text_CottonTargetYieldHigh.Name = "text_CottonTargetYieldHigh"
        Me.text_CottonTargetYieldHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonTargetYieldHigh.TabIndex = 28
        '
        'text_CottonTargetYieldLow
        '
        Me.text_CottonTargetYieldLow.Location = New System.Drawing.Point(124, 87)
        Me.text_CottonTargetYieldLow.Name = "text_CottonTargetYieldLow"
        Me.text_CottonTargetYieldLow.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonTargetYieldLow.TabIndex = 27
        '
        'date_CottonPlantingDate
        '
        Me.date_CottonPlantingDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_CottonPlantingDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.ButtonClear.Visible = True
        Me.date_CottonPlantingDate.ButtonDropDown.Visible = True
        Me.date_CottonPlantingDate.Location = New System.Drawing.Point(344, 15)
        '
        '
        '
        Me.date_CottonPlantingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_CottonPlantingDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_CottonPlantingDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_CottonPlantingDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.MonthCalendar.TodayButtonVisible = True
        Me.date_CottonPlantingDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_CottonPlantingDate.Name = "date_CottonPlantingDate"
        Me.date_CottonPlantingDate.Size = New System.Drawing.Size(132, 20)
        Me.date_CottonPlantingDate.TabIndex = 25
        '
        'date_CottonHarvestDate
        '
        Me.date_CottonHarvestDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_CottonHarvestDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.ButtonClear.Visible = True
        Me.date_CottonHarvestDate.ButtonDropDown.Visible = True
        Me.date_CottonHarvestDate.Location = New System.Drawing.Point(124, 39)
        '
        '
        '
        Me.date_CottonHarvestDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_CottonHarvestDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_CottonHarvestDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_CottonHarvestDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
    End Sub

End Class
