Partial Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardEvaluationSoilMate))
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.MonthCalendar.TodayButtonVisible = True
        Me.date_CottonHarvestDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_CottonHarvestDate.Name = "date_CottonHarvestDate"
        Me.date_CottonHarvestDate.Size = New System.Drawing.Size(132, 20)
        Me.date_CottonHarvestDate.TabIndex = 26
        Me.date_CottonSampleDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_CottonSampleDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonSampleDate.ButtonClear.Visible = True
        Me.date_CottonSampleDate.ButtonDropDown.Visible = True
        Me.date_CottonSampleDate.Location = New System.Drawing.Point(124, 15)
        Me.date_CottonSampleDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_CottonSampleDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonSampleDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonSampleDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonSampleDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonSampleDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_CottonSampleDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_CottonSampleDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_CottonSampleDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_CottonSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_CottonSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_CottonSampleDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_CottonSampleDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonSampleDate.MonthCalendar.TodayButtonVisible = True
        Me.date_CottonSampleDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_CottonSampleDate.Name = "date_CottonSampleDate"
        Me.date_CottonSampleDate.Size = New System.Drawing.Size(132, 20)
        Me.date_CottonSampleDate.TabIndex = 24
        '
        'text_cottonNAppliedPostplant
        '
        Me.text_cottonNAppliedPostplant.Location = New System.Drawing.Point(272, 111)
        Me.text_cottonNAppliedPostplant.Name = "text_cottonNAppliedPostplant"
        Me.text_cottonNAppliedPostplant.ReadOnly = True
        Me.text_cottonNAppliedPostplant.Size = New System.Drawing.Size(60, 20)
        Me.text_cottonNAppliedPostplant.TabIndex = 16
        Me.text_cottonNAppliedPostplant.TabStop = False
        '
        'label_cottonNAppliedPostplant
        '
        Me.label_cottonNAppliedPostplant.AutoSize = True
        Me.label_cottonNAppliedPostplant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_cottonNAppliedPostplant.Location = New System.Drawing.Point(196, 115)
        Me.label_cottonNAppliedPostplant.Name = "label_cottonNAppliedPostplant"
        Me.label_cottonNAppliedPostplant.Size = New System.Drawing.Size(50, 13)
        Me.label_cottonNAppliedPostplant.TabIndex = 15
        Me.label_cottonNAppliedPostplant.Text = "Post N %"
        '
        'text_cottonNAppliedPreplant
        '
        Me.text_cottonNAppliedPreplant.Location = New System.Drawing.Point(124, 111)
        Me.text_cottonNAppliedPreplant.Name = "text_cottonNAppliedPreplant"
        Me.text_cottonNAppliedPreplant.Size = New System.Drawing.Size(60, 20)
        Me.text_cottonNAppliedPreplant.TabIndex = 14
        '
        'label_cottonNAppliedPreplant
        '
        Me.label_cottonNAppliedPreplant.AutoSize = True
        Me.label_cottonNAppliedPreplant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_cottonNAppliedPreplant.Location = New System.Drawing.Point(8, 115)
        Me.label_cottonNAppliedPreplant.Name = "label_cottonNAppliedPreplant"
        Me.label_cottonNAppliedPreplant.Size = New System.Drawing.Size(106, 13)
        Me.label_cottonNAppliedPreplant.TabIndex = 13
        Me.label_cottonNAppliedPreplant.Text = "% N Applied Preplant"
        '
        'Label_CottonHarvestDate
        '
        Me.Label_CottonHarvestDate.AutoSize = True
        Me.Label_CottonHarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonHarvestDate.Location = New System.Drawing.Point(8, 43)
        Me.Label_CottonHarvestDate.Name = "Label_CottonHarvestDate"
        Me.Label_CottonHarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.Label_CottonHarvestDate.TabIndex = 4
        Me.Label_CottonHarvestDate.Text = "Harvest Date"
        '
        'Label_CottonPlantingDate
        '
        Me.Label_CottonPlantingDate.AutoSize = True
        Me.Label_CottonPlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonPlantingDate.Location = New System.Drawing.Point(264, 19)
        Me.Label_CottonPlantingDate.Name = "Label_CottonPlantingDate"
        Me.Label_CottonPlantingDate.Size = New System.Drawing.Size(71, 13)
        Me.Label_CottonPlantingDate.TabIndex = 2
        Me.Label_CottonPlantingDate.Text = "Planting Date"
        '
        'Label_CottonSampleDate
        '
        Me.Label_CottonSampleDate.AutoSize = True
        Me.Label_CottonSampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonSampleDate.Location = New System.Drawing.Point(8, 19)
        Me.Label_CottonSampleDate.Name = "Label_CottonSampleDate"
        Me.Label_CottonSampleDate.Size = New System.Drawing.Size(68, 13)
        Me.Label_CottonSampleDate.TabIndex = 0
        Me.Label_CottonSampleDate.Text = "Sample Date"
        '
        'button_CottonDefaults
        '
        Me.button_CottonDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_CottonDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_CottonDefaults.Location = New System.Drawing.Point(664, 14)
        Me.button_CottonDefaults.Name = "button_CottonDefaults"
        Me.button_CottonDefaults.Size = New System.Drawing.Size(75, 23)
        Me.button_CottonDefaults.TabIndex = 23
        Me.button_CottonDefaults.Text = "Defaults"
        '
        'text_CottonTargetYield
        '
        Me.text_CottonTargetYield.Location = New System.Drawing.Point(188, 87)
        Me.text_CottonTargetYield.Name = "text_CottonTargetYield"
        Me.text_CottonTargetYield.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonTargetYield.TabIndex = 12
        '
        'label_CottonTargetYield
        '
        Me.label_CottonTargetYield.AutoSize = True
        Me.label_CottonTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonTargetYield.Location = New System.Drawing.Point(8, 91)
        Me.label_CottonTargetYield.Name = "label_CottonTargetYield"
        Me.label_CottonTargetYield.Size = New System.Drawing.Size(96, 13)
        Me.label_CottonTargetYield.TabIndex = 11
        Me.label_CottonTargetYield.Text = "Target Yield (b/ha)"
        '
        'text_CottonBulkDensity
        '
        Me.text_CottonBulkDensity.Location = New System.Drawing.Point(598, 39)
        Me.text_CottonBulkDensity.Name = "text_CottonBulkDensity"
        Me.text_CottonBulkDensity.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonBulkDensity.TabIndex = 10
        Me.text_CottonBulkDensity.Visible = False
        '
        'label_CottonBulkDensity
        '
        Me.label_CottonBulkDensity.AutoSize = True
        Me.label_CottonBulkDensity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonBulkDensity.Location = New System.Drawing.Point(518, 43)
        Me.label_CottonBulkDensity.Name = "label_CottonBulkDensity"
        Me.label_CottonBulkDensity.Size = New System.Drawing.Size(66, 13)
        Me.label_CottonBulkDensity.TabIndex = 9
        Me.label_CottonBulkDensity.Text = "Bulk Density"
        Me.label_CottonBulkDensity.Visible = False
        '
        'text_CottonSampleDepthTo
        '
        Me.text_CottonSampleDepthTo.Location = New System.Drawing.Point(446, 39)
        Me.text_CottonSampleDepthTo.Name = "text_CottonSampleDepthTo"
        Me.text_CottonSampleDepthTo.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonSampleDepthTo.TabIndex = 8
        Me.text_CottonSampleDepthTo.Visible = False
        '
        'text_CottonSampleDepthFrom
        '
        Me.text_CottonSampleDepthFrom.Location = New System.Drawing.Point(378, 39)
        Me.text_CottonSampleDepthFrom.Name = "text_CottonSampleDepthFrom"
        Me.text_CottonSampleDepthFrom.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonSampleDepthFrom.TabIndex = 7
        Me.text_CottonSampleDepthFrom.Visible = False
        '
        'label_CottonDepth
        '
        Me.label_CottonDepth.AutoSize = True
        Me.label_CottonDepth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonDepth.Location = New System.Drawing.Point(262, 43)
        Me.label_CottonDepth.Name = "label_CottonDepth"
        Me.label_CottonDepth.Size = New System.Drawing.Size(80, 13)
        Me.label_CottonDepth.TabIndex = 6
        Me.label_CottonDepth.Text = "Depth From/To"
        Me.label_CottonDepth.Visible = False
        '
        'combo_CottonCompactionFactor
        '
        Me.combo_CottonCompactionFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_CottonCompactionFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_CottonCompactionFactor.Location = New System.Drawing.Point(129, 475)
        Me.combo_CottonCompactionFactor.Name = "combo_CottonCompactionFactor"
        Me.combo_CottonCompactionFactor.Size = New System.Drawing.Size(372, 21)
        Me.combo_CottonCompactionFactor.TabIndex = 18
        Me.combo_CottonCompactionFactor.Visible = False
        '
        'label_CottonCompactionFactor
        '
        Me.label_CottonCompactionFactor.AutoSize = True
        Me.label_CottonCompactionFactor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonCompactionFactor.Location = New System.Drawing.Point(13, 479)
        Me.label_CottonCompactionFactor.Name = "label_CottonCompactionFactor"
        Me.label_CottonCompactionFactor.Size = New System.Drawing.Size(84, 13)
        Me.label_CottonCompactionFactor.TabIndex = 17
        Me.label_CottonCompactionFactor.Text = "Est. Compaction"
        Me.label_CottonCompactionFactor.Visible = False
        '
        'label_CottonCropType
        '
        Me.label_CottonCropType.AutoSize = True
        Me.label_CottonCropType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonCropType.Location = New System.Drawing.Point(13, 506)
        Me.label_CottonCropType.Name = "label_CottonCropType"
        Me.label_CottonCropType.Size = New System.Drawing.Size(56, 13)
        Me.label_CottonCropType.TabIndex = 19
        Me.label_CottonCropType.Text = "Crop Type"
        Me.label_CottonCropType.Visible = False
        '
        'combo_CottonCropType
        '
        Me.combo_CottonCropType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_CottonCropType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_CottonCropType.Location = New System.Drawing.Point(129, 502)
        Me.combo_CottonCropType.Name = "combo_CottonCropType"
        Me.combo_CottonCropType.Size = New System.Drawing.Size(372, 21)
        Me.combo_CottonCropType.TabIndex = 20
        Me.combo_CottonCropType.Visible = False
        '
        'WizardPage_PaddockHistory
        '
        Me.WizardPage_PaddockHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage_PaddockHistory.AntiAlias = False
        Me.WizardPage_PaddockHistory.Controls.Add(Me.group_PastPaddockCrop)
        Me.WizardPage_PaddockHistory.Controls.Add(Me.group_Manure)
        Me.WizardPage_PaddockHistory.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_PaddockHistory.Name = "WizardPage_PaddockHistory"
        Me.WizardPage_PaddockHistory.PageDescription = "Enter Paddock history details to be used in the evaluation model"
        Me.WizardPage_PaddockHistory.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_PaddockHistory.Size = New System.Drawing.Size(762, 515)
        Me.WizardPage_PaddockHistory.Style.Class = ""
        Me.WizardPage_PaddockHistory.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_PaddockHistory.StyleMouseDown.Class = ""
        Me.WizardPage_PaddockHistory.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_PaddockHistory.StyleMouseOver.Class = ""
        Me.WizardPage_PaddockHistory.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_PaddockHistory.TabIndex = 11
        '
        'group_PastPaddockCrop
        '
        Me.group_PastPaddockCrop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_PastPaddockCrop.Controls.Add(Me.combo_PUm3PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.label_PUm3PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.combo_PUm2PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.label_PUm2PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.combo_PUm1PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.label_PUm1PastPaddockCropID)
        Me.group_PastPaddockCrop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_PastPaddockCrop.Location = New System.Drawing.Point(5, 3)
        Me.group_PastPaddockCrop.Name = "group_PastPaddockCrop"
        Me.group_PastPaddockCrop.Size = New System.Drawing.Size(579, 96)
        Me.group_PastPaddockCrop.TabIndex = 14
        Me.group_PastPaddockCrop.TabStop = False
        Me.group_PastPaddockCrop.Text = "Past Paddock Crop History"
        '
        'combo_PUm3PastPaddockCropID
        '
        Me.combo_PUm3PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3PastPaddockCropID.Location = New System.Drawing.Point(92, 64)
        Me.combo_PUm3PastPaddockCropID.Name = "combo_PUm3PastPaddockCropID"
        Me.combo_PUm3PastPaddockCropID.Size = New System.Drawing.Size(475, 21)
        Me.combo_PUm3PastPaddockCropID.TabIndex = 5
        '
        'label_PUm3PastPaddockCropID
        '
        Me.label_PUm3PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm3PastPaddockCropID.Location = New System.Drawing.Point(12, 68)
        Me.label_PUm3PastPaddockCropID.Name = "label_PUm3PastPaddockCropID"
        Me.label_PUm3PastPaddockCropID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm3PastPaddockCropID.TabIndex = 4
        Me.label_PUm3PastPaddockCropID.Text = "3 years ago"
        '
        'combo_PUm2PastPaddockCropID
        '
        Me.combo_PUm2PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2PastPaddockCropID.Location = New System.Drawing.Point(92, 40)
        Me.combo_PUm2PastPaddockCropID.Name = "combo_PUm2PastPaddockCropID"
        Me.combo_PUm2PastPaddockCropID.Size = New System.Drawing.Size(475, 21)
        Me.combo_PUm2PastPaddockCropID.TabIndex = 3
        '
        'label_PUm2PastPaddockCropID
        '
        Me.label_PUm2PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm2PastPaddockCropID.Location = New System.Drawing.Point(12, 44)
        Me.label_PUm2PastPaddockCropID.Name = "label_PUm2PastPaddockCropID"
        Me.label_PUm2PastPaddockCropID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm2PastPaddockCropID.TabIndex = 2
        Me.label_PUm2PastPaddockCropID.Text = "2 years ago"
        '
        'combo_PUm1PastPaddockCropID
        '
        Me.combo_PUm1PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1PastPaddockCropID.Location = New System.Drawing.Point(92, 16)
        Me.combo_PUm1PastPaddockCropID.Name = "combo_PUm1PastPaddockCropID"
        Me.combo_PUm1PastPaddockCropID.Size = New System.Drawing.Size(475, 21)
        Me.combo_PUm1PastPaddockCropID.TabIndex = 1
        '
        'label_PUm1PastPaddockCropID
        '
        Me.label_PUm1PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm1PastPaddockCropID.Location = New System.Drawing.Point(12, 20)
        Me.label_PUm1PastPaddockCropID.Name = "label_PUm1PastPaddockCropID"
        Me.label_PUm1PastPaddockCropID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm1PastPaddockCropID.TabIndex = 0
        Me.label_PUm1PastPaddockCropID.Text = "Last year"
        '
        'group_Manure
        '
        Me.group_Manure.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Manure.Controls.Add(Me.text_PUm4ManureRate)
        Me.group_Manure.Controls.Add(Me.text_PUm3ManureRate)
        Me.group_Manure.Controls.Add(Me.text_PUm2ManureRate)
        Me.group_Manure.Controls.Add(Me.text_PUm1ManureRate)
        Me.group_Manure.Controls.Add(Me.Label5)
        Me.group_Manure.Controls.Add(Me.label_ManureApplication)
        Me.group_Manure.Controls.Add(Me.label_ManureType)
        Me.group_Manure.Controls.Add(Me.combo_PUm4ManureApplicationID)
        Me.group_Manure.Controls.Add(Me.combo_PUm3ManureApplicationID)
        Me.group_Manure.Controls.Add(Me.combo_PUm2ManureApplicationID)
        Me.group_Manure.Controls.Add(Me.combo_PUm1ManureApplicationID)
        Me.group_Manure.Controls.Add(Me.combo_PUm4ManureTypeID)
        Me.group_Manure.Controls.Add(Me.label_PUm4ManureTypeID)
        Me.group_Manure.Controls.Add(Me.combo_PUm3ManureTypeID)
        Me.group_Manure.Controls.Add(Me.label_PUm3ManureTypeID)
        Me.group_Manure.Controls.Add(Me.combo_PUm2ManureTypeID)
        Me.group_Manure.Controls.Add(Me.label_PUm2ManureTypeID)
        Me.group_Manure.Controls.Add(Me.combo_PUm1ManureTypeID)
        Me.group_Manure.Controls.Add(Me.label_PUm1ManureTypeID)
        Me.group_Manure.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Manure.Location = New System.Drawing.Point(5, 107)
        Me.group_Manure.Name = "group_Manure"
        Me.group_Manure.Size = New System.Drawing.Size(579, 140)
        Me.group_Manure.TabIndex = 15
        Me.group_Manure.TabStop = False
        Me.group_Manure.Text = "Manure History"
        '
        'text_PUm4ManureRate
        '
        Me.text_PUm4ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm4ManureRate.Location = New System.Drawing.Point(507, 108)
        Me.text_PUm4ManureRate.Name = "text_PUm4ManureRate"
        Me.text_PUm4ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm4ManureRate.TabIndex = 18
        '
        'text_PUm3ManureRate
        '
        Me.text_PUm3ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm3ManureRate.Location = New System.Drawing.Point(507, 84)
        Me.text_PUm3ManureRate.Name = "text_PUm3ManureRate"
        Me.text_PUm3ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm3ManureRate.TabIndex = 14
        '
        'text_PUm2ManureRate
        '
        Me.text_PUm2ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm2ManureRate.Location = New System.Drawing.Point(507, 60)
        Me.text_PUm2ManureRate.Name = "text_PUm2ManureRate"
        Me.text_PUm2ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm2ManureRate.TabIndex = 10
        '
        'text_PUm1ManureRate
        '
        Me.text_PUm1ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm1ManureRate.Location = New System.Drawing.Point(507, 36)
        Me.text_PUm1ManureRate.Name = "text_PUm1ManureRate"
        Me.text_PUm1ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm1ManureRate.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(507, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Rate (t/ha)"
        '
        'label_ManureApplication
        '
        Me.label_ManureApplication.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_ManureApplication.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureApplication.Location = New System.Drawing.Point(327, 16)
        Me.label_ManureApplication.Name = "label_ManureApplication"
        Me.label_ManureApplication.Size = New System.Drawing.Size(104, 20)
        Me.label_ManureApplication.TabIndex = 1
        Me.label_ManureApplication.Text = "Manure Application"
        '
        'label_ManureType
        '
        Me.label_ManureType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureType.Location = New System.Drawing.Point(92, 16)
        Me.label_ManureType.Name = "label_ManureType"
        Me.label_ManureType.Size = New System.Drawing.Size(104, 20)
        Me.label_ManureType.TabIndex = 0
        Me.label_ManureType.Text = "Manure Type"
        '
        'combo_PUm4ManureApplicationID
        '
        Me.combo_PUm4ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm4ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm4ManureApplicationID.Location = New System.Drawing.Point(323, 108)
        Me.combo_PUm4ManureApplicationID.Name = "combo_PUm4ManureApplicationID"
        Me.combo_PUm4ManureApplicationID.Size = New System.Drawing.Size(176, 21)
        Me.combo_PUm4ManureApplicationID.TabIndex = 17
        '
        'combo_PUm3ManureApplicationID
        '
        Me.combo_PUm3ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3ManureApplicationID.Location = New System.Drawing.Point(323, 84)
        Me.combo_PUm3ManureApplicationID.Name = "combo_PUm3ManureApplicationID"
        Me.combo_PUm3ManureApplicationID.Size = New System.Drawing.Size(176, 21)
        Me.combo_PUm3ManureApplicationID.TabIndex = 13
        '
        'combo_PUm2ManureApplicationID
        '
        Me.combo_PUm2ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2ManureApplicationID.Location = New System.Drawing.Point(323, 60)
        Me.combo_PUm2ManureApplicationID.Name = "combo_PUm2ManureApplicationID"
        Me.combo_PUm2ManureApplicationID.Size = New System.Drawing.Size(176, 21)
        Me.combo_PUm2ManureApplicationID.TabIndex = 9
        '
        'combo_PUm1ManureApplicationID
        '
        Me.combo_PUm1ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1ManureApplicationID.Location = New System.Drawing.Point(323, 36)
        Me.combo_PUm1ManureApplicationID.Name = "combo_PUm1ManureApplicationID"
        Me.combo_PUm1ManureApplicationID.Size = New System.Drawing.Size(176, 21)
        Me.combo_PUm1ManureApplicationID.TabIndex = 5
        '
        'combo_PUm4ManureTypeID
        '
        Me.combo_PUm4ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm4ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm4ManureTypeID.Location = New System.Drawing.Point(92, 108)
        Me.combo_PUm4ManureTypeID.Name = "combo_PUm4ManureTypeID"
        Me.combo_PUm4ManureTypeID.Size = New System.Drawing.Size(227, 21)
        Me.combo_PUm4ManureTypeID.TabIndex = 16
        '
        'label_PUm4ManureTypeID
        '
        Me.label_PUm4ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm4ManureTypeID.Location = New System.Drawing.Point(12, 112)
        Me.label_PUm4ManureTypeID.Name = "label_PUm4ManureTypeID"
        Me.label_PUm4ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm4ManureTypeID.TabIndex = 15
        Me.label_PUm4ManureTypeID.Text = "4 years ago"
        '
        'combo_PUm3ManureTypeID
        '
        Me.combo_PUm3ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3ManureTypeID.Location = New System.Drawing.Point(92, 84)
        Me.combo_PUm3ManureTypeID.Name = "combo_PUm3ManureTypeID"
        Me.combo_PUm3ManureTypeID.Size = New System.Drawing.Size(227, 21)
        Me.combo_PUm3ManureTypeID.TabIndex = 12
        '
        'label_PUm3ManureTypeID
        '
        Me.label_PUm3ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm3ManureTypeID.Location = New System.Drawing.Point(12, 88)
        Me.label_PUm3ManureTypeID.Name = "label_PUm3ManureTypeID"
        Me.label_PUm3ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm3ManureTypeID.TabIndex = 11
        Me.label_PUm3ManureTypeID.Text = "3 years ago"
        '
        'combo_PUm2ManureTypeID
        '
        Me.combo_PUm2ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2ManureTypeID.Location = New System.Drawing.Point(92, 60)
        Me.combo_PUm2ManureTypeID.Name = "combo_PUm2ManureTypeID"
        Me.combo_PUm2ManureTypeID.Size = New System.Drawing.Size(227, 21)
        Me.combo_PUm2ManureTypeID.TabIndex = 8
        '
        'label_PUm2ManureTypeID
        '
        Me.label_PUm2ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm2ManureTypeID.Location = New System.Drawing.Point(12, 64)
        Me.label_PUm2ManureTypeID.Name = "label_PUm2ManureTypeID"
        Me.label_PUm2ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm2ManureTypeID.TabIndex = 7
        Me.label_PUm2ManureTypeID.Text = "2 years ago"
        '
        'combo_PUm1ManureTypeID
        '
        Me.combo_PUm1ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1ManureTypeID.Location = New System.Drawing.Point(92, 36)
        Me.combo_PUm1ManureTypeID.Name = "combo_PUm1ManureTypeID"
        Me.combo_PUm1ManureTypeID.Size = New System.Drawing.Size(227, 21)
        Me.combo_PUm1ManureTypeID.TabIndex = 4
        '
        'label_PUm1ManureTypeID
        '
        Me.label_PUm1ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm1ManureTypeID.Location = New System.Drawing.Point(12, 40)
        Me.label_PUm1ManureTypeID.Name = "label_PUm1ManureTypeID"
        Me.label_PUm1ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm1ManureTypeID.TabIndex = 3
        Me.label_PUm1ManureTypeID.Text = "Last year"
        '
        'WizardPage_Advanced
        '
        Me.WizardPage_Advanced.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage_Advanced.AntiAlias = False
        Me.WizardPage_Advanced.Controls.Add(Me.Label1)
        Me.WizardPage_Advanced.Controls.Add(Me.label_Associate)
        Me.WizardPage_Advanced.Controls.Add(Me.button_LabResultDown)
        Me.WizardPage_Advanced.Controls.Add(Me.button_LabResultAdd)
        Me.WizardPage_Advanced.Controls.Add(Me.button_LabResultRemove)
        Me.WizardPage_Advanced.Controls.Add(Me.button_LabResultUp)
        Me.WizardPage_Advanced.Controls.Add(Me.grid_AdvancedLabTestResults)
        Me.WizardPage_Advanced.Controls.Add(Me.grid_AdvancedLabTests)
        Me.WizardPage_Advanced.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_Advanced.Name = "WizardPage_Advanced"
        Me.WizardPage_Advanced.PageDescription = "< Wizard step description >"
        Me.WizardPage_Advanced.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_Advanced.Size = New System.Drawing.Size(762, 515)
        Me.WizardPage_Advanced.Style.Class = ""
        Me.WizardPage_Advanced.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_Advanced.StyleMouseDown.Class = ""
        Me.WizardPage_Advanced.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_Advanced.StyleMouseOver.Class = ""
        Me.WizardPage_Advanced.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_Advanced.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(5, 133)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(304, 20)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Select Analytes to be associated and allow use of the result"
        '
        'label_Associate
        '
        Me.label_Associate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Associate.Location = New System.Drawing.Point(5, -3)
        Me.label_Associate.Name = "label_Associate"
        Me.label_Associate.Size = New System.Drawing.Size(304, 20)
        Me.label_Associate.TabIndex = 25
        Me.label_Associate.Text = "Associate other lab results  with this  lab test"
        '
        'button_LabResultDown
        '
        Me.button_LabResultDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultDown.Location = New System.Drawing.Point(595, 105)
        Me.button_LabResultDown.Name = "button_LabResultDown"
        Me.button_LabResultDown.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultDown.TabIndex = 24
        Me.button_LabResultDown.Text = "Down"
        '
        'button_LabResultAdd
        '
        Me.button_LabResultAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultAdd.Location = New System.Drawing.Point(595, 17)
        Me.button_LabResultAdd.Name = "button_LabResultAdd"
        Me.button_LabResultAdd.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultAdd.TabIndex = 23
        Me.button_LabResultAdd.Text = "Add"
        '
        'button_LabResultRemove
        '
        Me.button_LabResultRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultRemove.Location = New System.Drawing.Point(595, 49)
        Me.button_LabResultRemove.Name = "button_LabResultRemove"
        Me.button_LabResultRemove.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultRemove.TabIndex = 22
        Me.button_LabResultRemove.Text = "Remove"
        '
        'button_LabResultUp
        '
        Me.button_LabResultUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultUp.Location = New System.Drawing.Point(595, 73)
        Me.button_LabResultUp.Name = "button_LabResultUp"
        Me.button_LabResultUp.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultUp.TabIndex = 21
        Me.button_LabResultUp.Text = "Up"
        '
        'grid_AdvancedLabTestResults
        '
        Me.grid_AdvancedLabTestResults.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_AdvancedLabTestResults.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_AdvancedLabTestResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_AdvancedLabTestResults.ColumnInfo = resources.GetString("grid_AdvancedLabTestResults.ColumnInfo")
        Me.grid_AdvancedLabTestResults.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_AdvancedLabTestResults.Location = New System.Drawing.Point(5, 153)
        Me.grid_AdvancedLabTestResults.Name = "grid_AdvancedLabTestResults"
        Me.grid_AdvancedLabTestResults.Rows.Count = 4
        Me.grid_AdvancedLabTestResults.Rows.DefaultSize = 20
        Me.grid_AdvancedLabTestResults.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_AdvancedLabTestResults.ShowCursor = True
        Me.grid_AdvancedLabTestResults.ShowSort = False
        Me.grid_AdvancedLabTestResults.Size = New System.Drawing.Size(584, 362)
        Me.grid_AdvancedLabTestResults.StyleInfo = resources.GetString("grid_AdvancedLabTestResults.StyleInfo")
        Me.grid_AdvancedLabTestResults.TabIndex = 20
        '
        'grid_AdvancedLabTests
        '
        Me.grid_AdvancedLabTests.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_AdvancedLabTests.AllowEditing = False
        Me.grid_AdvancedLabTests.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_AdvancedLabTests.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_AdvancedLabTests.ColumnInfo = resources.GetString("grid_AdvancedLabTests.ColumnInfo")
        Me.grid_AdvancedLabTests.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_AdvancedLabTests.Location = New System.Drawing.Point(5, 17)
        Me.grid_AdvancedLabTests.Name = "grid_AdvancedLabTests"
        Me.grid_AdvancedLabTests.Rows.Count = 4
        Me.grid_AdvancedLabTests.Rows.DefaultSize = 20
        Me.grid_AdvancedLabTests.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_AdvancedLabTests.ShowCursor = True
        Me.grid_AdvancedLabTests.ShowSort = False
        Me.grid_AdvancedLabTests.Size = New System.Drawing.Size(584, 108)
        Me.grid_AdvancedLabTests.StyleInfo = resources.GetString("grid_AdvancedLabTests.StyleInfo")
        Me.grid_AdvancedLabTests.TabIndex = 19
        '
        'WizardPage_SugarModel
        '
        Me.WizardPage_SugarModel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage_SugarModel.AntiAlias = False
        Me.WizardPage_SugarModel.Controls.Add(Me.Label20)
        Me.WizardPage_SugarModel.Controls.Add(Me.cboFarm)
        Me.WizardPage_SugarModel.Controls.Add(Me.Label19)
        Me.WizardPage_SugarModel.Controls.Add(Me.Label6)
        Me.WizardPage_SugarModel.Controls.Add(Me.Label4)
        Me.WizardPage_SugarModel.Controls.Add(Me.button_DeselectPaddock)
        Me.WizardPage_SugarModel.Controls.Add(Me.button_SelectPaddock)
        Me.WizardPage_SugarModel.Controls.Add(Me.lbxSelectedPaddocks)
        Me.WizardPage_SugarModel.Controls.Add(Me.lbxPaddocks)
        Me.WizardPage_SugarModel.Controls.Add(Me.group_Overrides)
        Me.WizardPage_SugarModel.Controls.Add(Me.group_Sample)
        Me.WizardPage_SugarModel.Controls.Add(Me.GroupBox1)
        Me.WizardPage_SugarModel.Controls.Add(Me.GroupBox2)
        Me.WizardPage_SugarModel.Controls.Add(Me.GroupBox3)
        Me.WizardPage_SugarModel.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_SugarModel.Name = "WizardPage_SugarModel"
        Me.WizardPage_SugarModel.PageDescription = "Supply Sugar Model parameters."
        Me.WizardPage_SugarModel.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_SugarModel.Size = New System.Drawing.Size(762, 515)
        Me.WizardPage_SugarModel.Style.Class = ""
        Me.WizardPage_SugarModel.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_SugarModel.StyleMouseDown.Class = ""
        Me.WizardPage_SugarModel.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_SugarModel.StyleMouseOver.Class = ""
        Me.WizardPage_SugarModel.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_SugarModel.TabIndex = 14
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(5, 295)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(129, 13)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "Associated Paddocks"
        '
        'cboFarm
        '
        Me.cboFarm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFarm.Location = New System.Drawing.Point(111, 314)
        Me.cboFarm.Name = "cboFarm"
        Me.cboFarm.Size = New System.Drawing.Size(223, 21)
        Me.cboFarm.TabIndex = 24
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label19.Location = New System.Drawing.Point(8, 315)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(89, 13)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "Select From Farm"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 335)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Paddocks List"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(338, 335)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(245, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Generate Recommendation to Selected Paddocks"
        '
        'button_DeselectPaddock
        '
        Me.button_DeselectPaddock.Location = New System.Drawing.Point(275, 397)
        Me.button_DeselectPaddock.Name = "button_DeselectPaddock"
        Me.button_DeselectPaddock.Size = New System.Drawing.Size(34, 23)
        Me.button_DeselectPaddock.TabIndex = 10
        Me.button_DeselectPaddock.Text = "<"
        Me.button_DeselectPaddock.UseVisualStyleBackColor = True
        '
        'button_SelectPaddock
        '
        Me.button_SelectPaddock.Location = New System.Drawing.Point(275, 370)
        Me.button_SelectPaddock.Name = "button_SelectPaddock"
        Me.button_SelectPaddock.Size = New System.Drawing.Size(34, 23)
        Me.button_SelectPaddock.TabIndex = 9
        Me.button_SelectPaddock.Text = ">"
        Me.button_SelectPaddock.UseVisualStyleBackColor = True
        '
        'lbxSelectedPaddocks
        '
        Me.lbxSelectedPaddocks.FormattingEnabled = True
        Me.lbxSelectedPaddocks.Location = New System.Drawing.Point(340, 352)
        Me.lbxSelectedPaddocks.Name = "lbxSelectedPaddocks"
        Me.lbxSelectedPaddocks.Size = New System.Drawing.Size(242, 95)
        Me.lbxSelectedPaddocks.TabIndex = 8
        '
        'lbxPaddocks
        '
        Me.lbxPaddocks.FormattingEnabled = True
        Me.lbxPaddocks.Location = New System.Drawing.Point(6, 351)
        Me.lbxPaddocks.Name = "lbxPaddocks"
        Me.lbxPaddocks.Size = New System.Drawing.Size(242, 95)
        Me.lbxPaddocks.TabIndex = 7
        '
        'group_Overrides
        '
        Me.group_Overrides.Controls.Add(Me.label_NonTestedOrganicC)
        Me.group_Overrides.Controls.Add(Me.text_NonTestedNitricK)
        Me.group_Overrides.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Overrides.Location = New System.Drawing.Point(471, 3)
        Me.group_Overrides.Name = "group_Overrides"
        Me.group_Overrides.Size = New System.Drawing.Size(203, 74)
        Me.group_Overrides.TabIndex = 3
        Me.group_Overrides.TabStop = False
        Me.group_Overrides.Text = "Overrides"
        '
        'label_NonTestedOrganicC
        '
        Me.label_NonTestedOrganicC.AutoSize = True
        Me.label_NonTestedOrganicC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_NonTestedOrganicC.Location = New System.Drawing.Point(4, 25)
        Me.label_NonTestedOrganicC.Name = "label_NonTestedOrganicC"
        Me.label_NonTestedOrganicC.Size = New System.Drawing.Size(97, 13)
        Me.label_NonTestedOrganicC.TabIndex = 2
        Me.label_NonTestedOrganicC.Text = "NonTested Nitric K"
        '
        'text_NonTestedNitricK
        '
        Me.text_NonTestedNitricK.Location = New System.Drawing.Point(107, 23)
        Me.text_NonTestedNitricK.Name = "text_NonTestedNitricK"
        Me.text_NonTestedNitricK.Size = New System.Drawing.Size(50, 20)
        Me.text_NonTestedNitricK.TabIndex = 3
        '
        'group_Sample
        '
        Me.group_Sample.Controls.Add(Me.Text_ADYP)
        Me.group_Sample.Controls.Add(Me.Label2)
        Me.group_Sample.Controls.Add(Me.text_ABY)
        Me.group_Sample.Controls.Add(Me.text_DYP)
        Me.group_Sample.Controls.Add(Me.combo_District)
        Me.group_Sample.Controls.Add(Me.Label3)
        Me.group_Sample.Controls.Add(Me.Label_DYP)
        Me.group_Sample.Controls.Add(Me.Label_District)
        Me.group_Sample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Sample.Location = New System.Drawing.Point(5, 3)
        Me.group_Sample.Name = "group_Sample"
        Me.group_Sample.Size = New System.Drawing.Size(460, 74)
        Me.group_Sample.TabIndex = 2
        Me.group_Sample.TabStop = False
        Me.group_Sample.Text = "District Details"
        '
        'Text_ADYP
        '
        Me.Text_ADYP.Location = New System.Drawing.Point(384, 39)
        Me.Text_ADYP.Name = "Text_ADYP"
        Me.Text_ADYP.Size = New System.Drawing.Size(60, 20)
        Me.Text_ADYP.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(263, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Adjusted Yield Potential"
        '
        'text_ABY
        '
        Me.text_ABY.Location = New System.Drawing.Point(96, 39)
        Me.text_ABY.Name = "text_ABY"
        Me.text_ABY.Size = New System.Drawing.Size(60, 20)
        Me.text_ABY.TabIndex = 18
        '
        'text_DYP
        '
        Me.text_DYP.Location = New System.Drawing.Point(384, 16)
        Me.text_DYP.Name = "text_DYP"
        Me.text_DYP.Size = New System.Drawing.Size(60, 20)
        Me.text_DYP.TabIndex = 17
        '
        'combo_District
        '
        Me.combo_District.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_District.Location = New System.Drawing.Point(96, 16)
        Me.combo_District.Name = "combo_District"
        Me.combo_District.Size = New System.Drawing.Size(161, 21)
        Me.combo_District.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Avg Block Yield"
        '
        'Label_DYP
        '
        Me.Label_DYP.AutoSize = True
        Me.Label_DYP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_DYP.Location = New System.Drawing.Point(276, 19)
        Me.Label_DYP.Name = "Label_DYP"
        Me.Label_DYP.Size = New System.Drawing.Size(103, 13)
        Me.Label_DYP.TabIndex = 2
        Me.Label_DYP.Text = "Yield Potential (t/ha)"
        '
        'Label_District
        '
        Me.Label_District.AutoSize = True
        Me.Label_District.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_District.Location = New System.Drawing.Point(8, 19)
        Me.Label_District.Name = "Label_District"
        Me.Label_District.Size = New System.Drawing.Size(39, 13)
        Me.Label_District.TabIndex = 0
        Me.Label_District.Text = "District"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Combo_DryMassRating)
        Me.GroupBox1.Controls.Add(Me.lblDryMassRating)
        Me.GroupBox1.Controls.Add(Me.Combo_Harvested)
        Me.GroupBox1.Controls.Add(Me.lblharvested)
        Me.GroupBox1.Controls.Add(Me.Combo_LegumeCrop)
        Me.GroupBox1.Controls.Add(Me.Combo_PlantType)
        Me.GroupBox1.Controls.Add(Me.lblLegumeType)
        Me.GroupBox1.Controls.Add(Me.Combo_CropClass)
        Me.GroupBox1.Controls.Add(Me.lblPlantType)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(5, 83)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(270, 148)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Crop Details"
        '
        'Combo_DryMassRating
        '
        Me.Combo_DryMassRating.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_DryMassRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_DryMassRating.Enabled = False
        Me.Combo_DryMassRating.Location = New System.Drawing.Point(96, 108)
        Me.Combo_DryMassRating.Name = "Combo_DryMassRating"
        Me.Combo_DryMassRating.Size = New System.Drawing.Size(144, 21)
        Me.Combo_DryMassRating.TabIndex = 26
        '
        'lblDryMassRating
        '
        Me.lblDryMassRating.AutoSize = True
        Me.lblDryMassRating.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDryMassRating.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblDryMassRating.Location = New System.Drawing.Point(8, 111)
        Me.lblDryMassRating.Name = "lblDryMassRating"
        Me.lblDryMassRating.Size = New System.Drawing.Size(85, 13)
        Me.lblDryMassRating.TabIndex = 25
        Me.lblDryMassRating.Text = "Dry Mass Rating"
        '
        'Combo_Harvested
        '
        Me.Combo_Harvested.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_Harvested.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Harvested.Enabled = False
        Me.Combo_Harvested.Location = New System.Drawing.Point(96, 85)
        Me.Combo_Harvested.Name = "Combo_Harvested"
        Me.Combo_Harvested.Size = New System.Drawing.Size(144, 21)
        Me.Combo_Harvested.TabIndex = 24
        '
        'lblharvested
        '
        Me.lblharvested.AutoSize = True
        Me.lblharvested.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblharvested.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblharvested.Location = New System.Drawing.Point(8, 88)
        Me.lblharvested.Name = "lblharvested"
        Me.lblharvested.Size = New System.Drawing.Size(56, 13)
        Me.lblharvested.TabIndex = 23
        Me.lblharvested.Text = "Harvested"
        '
        'Combo_LegumeCrop
        '
        Me.Combo_LegumeCrop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_LegumeCrop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_LegumeCrop.Enabled = False
        Me.Combo_LegumeCrop.Location = New System.Drawing.Point(96, 62)
        Me.Combo_LegumeCrop.Name = "Combo_LegumeCrop"
        Me.Combo_LegumeCrop.Size = New System.Drawing.Size(144, 21)
        Me.Combo_LegumeCrop.TabIndex = 22
        '
        'Combo_PlantType
        '
        Me.Combo_PlantType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_PlantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_PlantType.Enabled = False
        Me.Combo_PlantType.Location = New System.Drawing.Point(96, 39)
        Me.Combo_PlantType.Name = "Combo_PlantType"
        Me.Combo_PlantType.Size = New System.Drawing.Size(144, 21)
        Me.Combo_PlantType.TabIndex = 21
        '
        'lblLegumeType
        '
        Me.lblLegumeType.AutoSize = True
        Me.lblLegumeType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLegumeType.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblLegumeType.Location = New System.Drawing.Point(8, 65)
        Me.lblLegumeType.Name = "lblLegumeType"
        Me.lblLegumeType.Size = New System.Drawing.Size(70, 13)
        Me.lblLegumeType.TabIndex = 19
        Me.lblLegumeType.Text = "Legume Crop"
        '
        'Combo_CropClass
        '
        Me.Combo_CropClass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_CropClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_CropClass.Location = New System.Drawing.Point(96, 16)
        Me.Combo_CropClass.Name = "Combo_CropClass"
        Me.Combo_CropClass.Size = New System.Drawing.Size(144, 21)
        Me.Combo_CropClass.TabIndex = 16
        '
        'lblPlantType
        '
        Me.lblPlantType.AutoSize = True
        Me.lblPlantType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPlantType.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblPlantType.Location = New System.Drawing.Point(8, 44)
        Me.lblPlantType.Name = "lblPlantType"
        Me.lblPlantType.Size = New System.Drawing.Size(58, 13)
        Me.lblPlantType.TabIndex = 4
        Me.lblPlantType.Text = "Plant Type"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(8, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Crop Class"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.text_KEstimate)
        Me.GroupBox2.Controls.Add(Me.lblKEstimate)
        Me.GroupBox2.Controls.Add(Me.text_SEstimate)
        Me.GroupBox2.Controls.Add(Me.lblSEstimate)
        Me.GroupBox2.Controls.Add(Me.text_NEstimate)
        Me.GroupBox2.Controls.Add(Me.lblNEstimate)
        Me.GroupBox2.Controls.Add(Me.Text_KConcentration)
        Me.GroupBox2.Controls.Add(Me.lblKConcentration)
        Me.GroupBox2.Controls.Add(Me.Text_SConcentration)
        Me.GroupBox2.Controls.Add(Me.lblSConcentration)
        Me.GroupBox2.Controls.Add(Me.Text_NConcentration)
        Me.GroupBox2.Controls.Add(Me.lblNConcentration)
        Me.GroupBox2.Controls.Add(Me.text_IrrigationVolume)
        Me.GroupBox2.Controls.Add(Me.Combo_Irrigation)
        Me.GroupBox2.Controls.Add(Me.lblVolume)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(284, 83)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(390, 148)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Irrigation Details"
        '
        'text_KEstimate
        '
        Me.text_KEstimate.Enabled = False
        Me.text_KEstimate.Location = New System.Drawing.Point(301, 112)
        Me.text_KEstimate.Name = "text_KEstimate"
        Me.text_KEstimate.Size = New System.Drawing.Size(60, 20)
        Me.text_KEstimate.TabIndex = 33
        '
        'lblKEstimate
        '
        Me.lblKEstimate.AutoSize = True
        Me.lblKEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblKEstimate.Location = New System.Drawing.Point(207, 116)
        Me.lblKEstimate.Name = "lblKEstimate"
        Me.lblKEstimate.Size = New System.Drawing.Size(95, 13)
        Me.lblKEstimate.TabIndex = 32
        Me.lblKEstimate.Text = "K Estimate (kg/ha)"
        '
        'text_SEstimate
        '
        Me.text_SEstimate.Enabled = False
        Me.text_SEstimate.Location = New System.Drawing.Point(301, 89)
        Me.text_SEstimate.Name = "text_SEstimate"
        Me.text_SEstimate.Size = New System.Drawing.Size(60, 20)
        Me.text_SEstimate.TabIndex = 31
        '
        'lblSEstimate
        '
        Me.lblSEstimate.AutoSize = True
        Me.lblSEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblSEstimate.Location = New System.Drawing.Point(207, 93)
        Me.lblSEstimate.Name = "lblSEstimate"
        Me.lblSEstimate.Size = New System.Drawing.Size(95, 13)
        Me.lblSEstimate.TabIndex = 30
        Me.lblSEstimate.Text = "S Estimate (kg/ha)"
        '
        'text_NEstimate
        '
        Me.text_NEstimate.Enabled = False
        Me.text_NEstimate.Location = New System.Drawing.Point(301, 66)
        Me.text_NEstimate.Name = "text_NEstimate"
        Me.text_NEstimate.Size = New System.Drawing.Size(60, 20)
        Me.text_NEstimate.TabIndex = 29
        '
        'lblNEstimate
        '
        Me.lblNEstimate.AutoSize = True
        Me.lblNEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblNEstimate.Location = New System.Drawing.Point(207, 70)
        Me.lblNEstimate.Name = "lblNEstimate"
        Me.lblNEstimate.Size = New System.Drawing.Size(96, 13)
        Me.lblNEstimate.TabIndex = 28
        Me.lblNEstimate.Text = "N Estimate (kg/ha)"
        '
        'Text_KConcentration
        '
        Me.Text_KConcentration.Enabled = False
        Me.Text_KConcentration.Location = New System.Drawing.Point(135, 112)
        Me.Text_KConcentration.Name = "Text_KConcentration"
        Me.Text_KConcentration.Size = New System.Drawing.Size(60, 20)
        Me.Text_KConcentration.TabIndex = 27
        '
        'lblKConcentration
        '
        Me.lblKConcentration.AutoSize = True
        Me.lblKConcentration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKConcentration.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblKConcentration.Location = New System.Drawing.Point(8, 116)
        Me.lblKConcentration.Name = "lblKConcentration"
        Me.lblKConcentration.Size = New System.Drawing.Size(117, 13)
        Me.lblKConcentration.TabIndex = 26
        Me.lblKConcentration.Text = "K Concentration (mg/L)"
        '
        'Text_SConcentration
        '
        Me.Text_SConcentration.Enabled = False
        Me.Text_SConcentration.Location = New System.Drawing.Point(135, 89)
    End Sub

End Class
