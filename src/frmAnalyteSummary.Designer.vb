<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnalyteSummary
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

    Friend WithEvents text_Farm As System.Windows.Forms.TextBox
    Friend WithEvents label_Farm As System.Windows.Forms.Label
    Friend WithEvents text_Organisation As System.Windows.Forms.TextBox
    Friend WithEvents label_Organisation As System.Windows.Forms.Label
    Friend WithEvents text_GrowingSeason As System.Windows.Forms.TextBox
    Friend WithEvents label_GrowingSeason As System.Windows.Forms.Label
    Friend WithEvents button_SeasonYearSelection As System.Windows.Forms.Button
    Friend WithEvents group_Selections As System.Windows.Forms.GroupBox
    Friend WithEvents button_FarmSelect As System.Windows.Forms.Button
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents barReports As DevComponents.DotNetBar.Bar
    Friend WithEvents btn_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Options As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents label_Orientation As DevComponents.DotNetBar.LabelItem
    Friend WithEvents combo_Orientation As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents button_Preview As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents group_TestTypes As System.Windows.Forms.GroupBox
    Friend WithEvents radio_PlantTests As System.Windows.Forms.RadioButton
    Friend WithEvents radio_SoilTests As System.Windows.Forms.RadioButton
    Friend WithEvents radio_AllTests As System.Windows.Forms.RadioButton
    Friend WithEvents group_AddtionalItems As System.Windows.Forms.GroupBox
    Friend WithEvents check_includeNutrientRates As System.Windows.Forms.CheckBox
    Friend WithEvents check_includeNutrientRequirements As System.Windows.Forms.CheckBox
    Friend WithEvents check_includeGPS As System.Windows.Forms.CheckBox
    Friend WithEvents button_Export As DevComponents.DotNetBar.ButtonItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnalyteSummary))
        Me.text_Farm = New System.Windows.Forms.TextBox
        Me.label_Farm = New System.Windows.Forms.Label
        Me.text_Organisation = New System.Windows.Forms.TextBox
        Me.label_Organisation = New System.Windows.Forms.Label
        Me.button_FarmSelect = New System.Windows.Forms.Button
        Me.text_GrowingSeason = New System.Windows.Forms.TextBox
        Me.label_GrowingSeason = New System.Windows.Forms.Label
        Me.button_SeasonYearSelection = New System.Windows.Forms.Button
        Me.group_Selections = New System.Windows.Forms.GroupBox
        Me.error_Detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.barReports = New DevComponents.DotNetBar.Bar
        Me.label_Orientation = New DevComponents.DotNetBar.LabelItem
        Me.combo_Orientation = New DevComponents.DotNetBar.ComboBoxItem
        Me.button_Preview = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Print = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Options = New DevComponents.DotNetBar.ButtonItem
        Me.button_Export = New DevComponents.DotNetBar.ButtonItem
        Me.group_TestTypes = New System.Windows.Forms.GroupBox
        Me.radio_AllTests = New System.Windows.Forms.RadioButton
        Me.radio_SoilTests = New System.Windows.Forms.RadioButton
        Me.radio_PlantTests = New System.Windows.Forms.RadioButton
        Me.group_AddtionalItems = New System.Windows.Forms.GroupBox
        Me.check_includeGPS = New System.Windows.Forms.CheckBox
        Me.check_includeNutrientRequirements = New System.Windows.Forms.CheckBox
        Me.check_includeNutrientRates = New System.Windows.Forms.CheckBox
        Me.group_Selections.SuspendLayout()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_TestTypes.SuspendLayout()
        Me.group_AddtionalItems.SuspendLayout()
        Me.SuspendLayout()
        '
        'text_Farm
        '
        Me.text_Farm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Farm.Location = New System.Drawing.Point(96, 44)
        Me.text_Farm.Name = "text_Farm"
        Me.text_Farm.ReadOnly = True
        Me.text_Farm.Size = New System.Drawing.Size(300, 20)
        Me.text_Farm.TabIndex = 4
        '
        'label_Farm
        '
        Me.label_Farm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Farm.Location = New System.Drawing.Point(8, 47)
        Me.label_Farm.Name = "label_Farm"
        Me.label_Farm.Size = New System.Drawing.Size(88, 20)
        Me.label_Farm.TabIndex = 3
        Me.label_Farm.Text = "Farm"
        '
        'text_Organisation
        '
        Me.text_Organisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Organisation.Location = New System.Drawing.Point(96, 20)
        Me.text_Organisation.Name = "text_Organisation"
        Me.text_Organisation.ReadOnly = True
        Me.text_Organisation.Size = New System.Drawing.Size(300, 20)
        Me.text_Organisation.TabIndex = 1
        '
        'label_Organisation
        '
        Me.label_Organisation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Organisation.Location = New System.Drawing.Point(8, 23)
        Me.label_Organisation.Name = "label_Organisation"
        Me.label_Organisation.Size = New System.Drawing.Size(88, 20)
        Me.label_Organisation.TabIndex = 0
        Me.label_Organisation.Text = "Trading Name"
        '
        'button_FarmSelect
        '
        Me.button_FarmSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_FarmSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_FarmSelect.Location = New System.Drawing.Point(404, 18)
        Me.button_FarmSelect.Name = "button_FarmSelect"
        Me.button_FarmSelect.Size = New System.Drawing.Size(75, 23)
        Me.button_FarmSelect.TabIndex = 2
        Me.button_FarmSelect.Text = "Select"
        '
        'text_GrowingSeason
        '
        Me.text_GrowingSeason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_GrowingSeason.Location = New System.Drawing.Point(96, 68)
        Me.text_GrowingSeason.Name = "text_GrowingSeason"
        Me.text_GrowingSeason.ReadOnly = True
        Me.text_GrowingSeason.Size = New System.Drawing.Size(300, 20)
        Me.text_GrowingSeason.TabIndex = 6
        '
        'label_GrowingSeason
        '
        Me.label_GrowingSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrowingSeason.Location = New System.Drawing.Point(8, 71)
        Me.label_GrowingSeason.Name = "label_GrowingSeason"
        Me.label_GrowingSeason.Size = New System.Drawing.Size(88, 20)
        Me.label_GrowingSeason.TabIndex = 5
        Me.label_GrowingSeason.Text = "Growing Season"
        '
        'button_SeasonYearSelection
        '
        Me.button_SeasonYearSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_SeasonYearSelection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_SeasonYearSelection.Location = New System.Drawing.Point(404, 66)
        Me.button_SeasonYearSelection.Name = "button_SeasonYearSelection"
        Me.button_SeasonYearSelection.Size = New System.Drawing.Size(75, 23)
        Me.button_SeasonYearSelection.TabIndex = 7
        Me.button_SeasonYearSelection.Text = "Select"
        '
        'group_Selections
        '
        Me.group_Selections.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Selections.Controls.Add(Me.button_SeasonYearSelection)
        Me.group_Selections.Controls.Add(Me.label_GrowingSeason)
        Me.group_Selections.Controls.Add(Me.text_GrowingSeason)
        Me.group_Selections.Controls.Add(Me.text_Farm)
        Me.group_Selections.Controls.Add(Me.label_Farm)
        Me.group_Selections.Controls.Add(Me.text_Organisation)
        Me.group_Selections.Controls.Add(Me.label_Organisation)
        Me.group_Selections.Controls.Add(Me.button_FarmSelect)
        Me.group_Selections.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Selections.Location = New System.Drawing.Point(4, 8)
        Me.group_Selections.Name = "group_Selections"
        Me.group_Selections.Size = New System.Drawing.Size(492, 96)
        Me.group_Selections.TabIndex = 0
        Me.group_Selections.TabStop = False
        Me.group_Selections.Text = "Analyte Summary Selections"
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'barReports
        '
        Me.barReports.AccessibleDescription = "DotNetBar Bar (barReports)"
        Me.barReports.AccessibleName = "DotNetBar Bar"
        Me.barReports.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.barReports.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.label_Orientation, Me.combo_Orientation, Me.button_Preview, Me.btn_Print, Me.btn_Options, Me.button_Export})
        Me.barReports.Location = New System.Drawing.Point(4, 265)
        Me.barReports.Name = "barReports"
        Me.barReports.Size = New System.Drawing.Size(492, 28)
        Me.barReports.Stretch = True
        Me.barReports.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.barReports.TabIndex = 32
        Me.barReports.TabNavigation = True
        Me.barReports.TabStop = False
        '
        'label_Orientation
        '
        Me.label_Orientation.BeginGroup = True
        Me.label_Orientation.Name = "label_Orientation"
        Me.label_Orientation.Text = "Print Orientation"
        '
        'combo_Orientation
        '
        Me.combo_Orientation.ComboWidth = 100
        Me.combo_Orientation.DropDownHeight = 106
        Me.combo_Orientation.ItemHeight = 17
        Me.combo_Orientation.Name = "combo_Orientation"
        Me.combo_Orientation.Tooltip = "Report paper orientation"
        '
        'button_Preview
        '
        Me.button_Preview.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Preview.Icon = CType(resources.GetObject("button_Preview.Icon"), System.Drawing.Icon)
        Me.button_Preview.ImagePaddingHorizontal = 8
        Me.button_Preview.Name = "button_Preview"
        Me.button_Preview.Text = "Preview"
        Me.button_Preview.Tooltip = "Preview Analyte Summary report"
        '
        'btn_Print
        '
        Me.btn_Print.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Print.Icon = CType(resources.GetObject("btn_Print.Icon"), System.Drawing.Icon)
        Me.btn_Print.ImagePaddingHorizontal = 8
        Me.btn_Print.Name = "btn_Print"
        Me.btn_Print.Text = "Print"
        Me.btn_Print.Tooltip = "Print Analyte Summary report"
        '
        'btn_Options
        '
        Me.btn_Options.BeginGroup = True
        Me.btn_Options.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Options.Icon = CType(resources.GetObject("btn_Options.Icon"), System.Drawing.Icon)
        Me.btn_Options.ImagePaddingHorizontal = 8
        Me.btn_Options.Name = "btn_Options"
        Me.btn_Options.Text = "Printer Options"
        Me.btn_Options.Tooltip = "Printer Options"
        '
        'button_Export
        '
        Me.button_Export.BeginGroup = True
        Me.button_Export.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Export.Icon = CType(resources.GetObject("button_Export.Icon"), System.Drawing.Icon)
        Me.button_Export.ImagePaddingHorizontal = 8
        Me.button_Export.Name = "button_Export"
        Me.button_Export.Text = "Export"
        Me.button_Export.Tooltip = "Export Analyte Summary report to Excel"
        '
        'group_TestTypes
        '
        Me.group_TestTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_TestTypes.Controls.Add(Me.radio_PlantTests)
        Me.group_TestTypes.Controls.Add(Me.radio_SoilTests)
        Me.group_TestTypes.Controls.Add(Me.radio_AllTests)
        Me.group_TestTypes.Location = New System.Drawing.Point(4, 111)
        Me.group_TestTypes.Name = "group_TestTypes"
        Me.group_TestTypes.Size = New System.Drawing.Size(492, 48)
        Me.group_TestTypes.TabIndex = 33
        Me.group_TestTypes.TabStop = False
        Me.group_TestTypes.Text = "Select Test Types"
        '
        'radio_AllTests
        '
        Me.radio_AllTests.AutoSize = True
        Me.radio_AllTests.Checked = True
        Me.radio_AllTests.Location = New System.Drawing.Point(11, 20)
        Me.radio_AllTests.Name = "radio_AllTests"
        Me.radio_AllTests.Size = New System.Drawing.Size(90, 17)
        Me.radio_AllTests.TabIndex = 0
        Me.radio_AllTests.TabStop = True
        Me.radio_AllTests.Text = "Soil and Plant"
        Me.radio_AllTests.UseVisualStyleBackColor = True
        '
        'radio_SoilTests
        '
        Me.radio_SoilTests.AutoSize = True
        Me.radio_SoilTests.Location = New System.Drawing.Point(107, 20)
        Me.radio_SoilTests.Name = "radio_SoilTests"
        Me.radio_SoilTests.Size = New System.Drawing.Size(42, 17)
        Me.radio_SoilTests.TabIndex = 1
        Me.radio_SoilTests.Text = "Soil"
        Me.radio_SoilTests.UseVisualStyleBackColor = True
        '
        'radio_PlantTests
        '
        Me.radio_PlantTests.AutoSize = True
        Me.radio_PlantTests.Location = New System.Drawing.Point(155, 20)
        Me.radio_PlantTests.Name = "radio_PlantTests"
        Me.radio_PlantTests.Size = New System.Drawing.Size(49, 17)
        Me.radio_PlantTests.TabIndex = 2
        Me.radio_PlantTests.Text = "Plant"
        Me.radio_PlantTests.UseVisualStyleBackColor = True
        '
        'group_AddtionalItems
        '
        Me.group_AddtionalItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_AddtionalItems.Controls.Add(Me.check_includeNutrientRates)
        Me.group_AddtionalItems.Controls.Add(Me.check_includeNutrientRequirements)
        Me.group_AddtionalItems.Controls.Add(Me.check_includeGPS)
        Me.group_AddtionalItems.Location = New System.Drawing.Point(4, 166)
        Me.group_AddtionalItems.Name = "group_AddtionalItems"
        Me.group_AddtionalItems.Size = New System.Drawing.Size(492, 93)
        Me.group_AddtionalItems.TabIndex = 34
        Me.group_AddtionalItems.TabStop = False
        Me.group_AddtionalItems.Text = "Include the following Additional Items"
        '
        'check_includeGPS
        '
        Me.check_includeGPS.AutoSize = True
        Me.check_includeGPS.Location = New System.Drawing.Point(11, 20)
        Me.check_includeGPS.Name = "check_includeGPS"
        Me.check_includeGPS.Size = New System.Drawing.Size(106, 17)
        Me.check_includeGPS.TabIndex = 0
        Me.check_includeGPS.Text = "GPS coordinates"
        Me.check_includeGPS.UseVisualStyleBackColor = True
        '
        'check_includeNutrientRequirements
        '
        Me.check_includeNutrientRequirements.AutoSize = True
        Me.check_includeNutrientRequirements.Location = New System.Drawing.Point(11, 43)
        Me.check_includeNutrientRequirements.Name = "check_includeNutrientRequirements"
        Me.check_includeNutrientRequirements.Size = New System.Drawing.Size(131, 17)
        Me.check_includeNutrientRequirements.TabIndex = 1
        Me.check_includeNutrientRequirements.Text = "Nutrient Requirements"
        Me.check_includeNutrientRequirements.UseVisualStyleBackColor = True
        '
        'check_includeNutrientRates
        '
        Me.check_includeNutrientRates.AutoSize = True
        Me.check_includeNutrientRates.Location = New System.Drawing.Point(11, 66)
        Me.check_includeNutrientRates.Name = "check_includeNutrientRates"
        Me.check_includeNutrientRates.Size = New System.Drawing.Size(236, 17)
        Me.check_includeNutrientRates.TabIndex = 2
        Me.check_includeNutrientRates.Text = "Nutrient Rates in Product Recommendations"
        Me.check_includeNutrientRates.UseVisualStyleBackColor = True
        '
        'frmAnalyteSummary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(500, 296)
        Me.Controls.Add(Me.group_AddtionalItems)
        Me.Controls.Add(Me.group_TestTypes)
        Me.Controls.Add(Me.barReports)
        Me.Controls.Add(Me.group_Selections)
        Me.Name = "frmAnalyteSummary"
        Me.ShowInTaskbar = False
        Me.Text = "Analyte Summary Report Parameters"
        Me.group_Selections.ResumeLayout(False)
        Me.group_Selections.PerformLayout()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_TestTypes.ResumeLayout(False)
        Me.group_TestTypes.PerformLayout()
        Me.group_AddtionalItems.ResumeLayout(False)
        Me.group_AddtionalItems.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
