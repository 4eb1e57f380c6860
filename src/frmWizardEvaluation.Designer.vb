Partial Class frmWizardEvaluation
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardEvaluation))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard
        Me.wpgLabTestResults = New DevComponents.DotNetBar.WizardPage
        Me.grdLabTests = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdLabTestAdd = New System.Windows.Forms.Button
        Me.cmdMoveUp = New System.Windows.Forms.Button
        Me.cmdLabTestDelete = New System.Windows.Forms.Button
        Me.cmdMoveDown = New System.Windows.Forms.Button
        Me.txtScenariosSuffix3 = New System.Windows.Forms.TextBox
        Me.lblScenarioSuffix = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtScenariosSuffix2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtScenariosSuffix1 = New System.Windows.Forms.TextBox
        Me.txtScenarioCount = New System.Windows.Forms.TextBox
        Me.txtRecommendationName = New System.Windows.Forms.TextBox
        Me.wpgEvaluationTable = New DevComponents.DotNetBar.WizardPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.cmdEvaluationSelect = New System.Windows.Forms.Button
        Me.grdEvaluationTables = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.wpgTargetYield = New DevComponents.DotNetBar.WizardPage
        Me.grdTargetYields = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.chkOtherNonTested = New System.Windows.Forms.CheckBox
        Me.gbxOtherNonTested = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPaddockSectionTotal = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPaddockArea = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNonTestedCrop = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNonTestedArea = New System.Windows.Forms.TextBox
        Me.cmdOtherPaddockSectionSelect = New System.Windows.Forms.Button
        Me.txtOtherPaddockSection = New System.Windows.Forms.TextBox
        Me.lblOtherPaddockSection = New System.Windows.Forms.Label
        Me.cmdOtherManagementZoneSelect = New System.Windows.Forms.Button
        Me.txtOtherManagementZone = New System.Windows.Forms.TextBox
        Me.lblOtherManagementZone = New System.Windows.Forms.Label
        Me.cmdOtherPaddockSelect = New System.Windows.Forms.Button
        Me.txtOtherPaddock = New System.Windows.Forms.TextBox
        Me.lblOtherPaddock = New System.Windows.Forms.Label
        Me.txtOtherTargetYield3 = New System.Windows.Forms.TextBox
        Me.txtOtherTargetYield2 = New System.Windows.Forms.TextBox
        Me.lblOtherTargetYield = New System.Windows.Forms.Label
        Me.txtOtherTargetYield1 = New System.Windows.Forms.TextBox
        Me.lblCropVariety = New System.Windows.Forms.Label
        Me.txtCropVariety = New System.Windows.Forms.TextBox
        Me.txtDefaultTargetYield2 = New System.Windows.Forms.TextBox
        Me.txtDefaultTargetYield3 = New System.Windows.Forms.TextBox
        Me.lblDefaultTargetYield = New System.Windows.Forms.Label
        Me.txtDefaultTargetYield1 = New System.Windows.Forms.TextBox
        Me.wpgEvaluationModels = New DevComponents.DotNetBar.WizardPage
        Me.GroupBox_pHDesired = New System.Windows.Forms.GroupBox
        Me.text_pHDesired = New System.Windows.Forms.TextBox
        Me.label_pHDesired = New System.Windows.Forms.Label
        Me.GroupBox_EvaluationParameters = New System.Windows.Forms.GroupBox
        Me.button_SelectGrainGrade = New DevComponents.DotNetBar.ButtonX
        Me.text_DefaultGrainGrade = New System.Windows.Forms.TextBox
        Me.label_DefaultGrainGrade = New System.Windows.Forms.Label
        Me.button_SelectEvalModelParameter = New DevComponents.DotNetBar.ButtonX
        Me.label_DefaultEvalModelParameter = New System.Windows.Forms.Label
        Me.text_DefaultEvalModelParameter = New System.Windows.Forms.TextBox
        Me.grdParameters = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cboEvalModelScenario = New System.Windows.Forms.ComboBox
        Me.lblEvalModelScenario = New System.Windows.Forms.Label
        Me.grdEvalModels = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.wpgFinalise = New DevComponents.DotNetBar.WizardPage
        Me.lblGeneration = New System.Windows.Forms.Label
        Me.pbrGeneration = New System.Windows.Forms.ProgressBar
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.wizard_Main.SuspendLayout()
        Me.wpgLabTestResults.SuspendLayout()
        CType(Me.grdLabTests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpgEvaluationTable.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.grdEvaluationTables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpgTargetYield.SuspendLayout()
        CType(Me.grdTargetYields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxOtherNonTested.SuspendLayout()
        Me.wpgEvaluationModels.SuspendLayout()
        Me.GroupBox_pHDesired.SuspendLayout()
        Me.GroupBox_EvaluationParameters.SuspendLayout()
        CType(Me.grdParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEvalModels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpgFinalise.SuspendLayout()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'wizard_Main
        '
        Me.wizard_Main.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.Cursor = System.Windows.Forms.Cursors.Default
        Me.wizard_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wizard_Main.FinishButtonTabIndex = 3
        Me.wizard_Main.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BackColorGradientAngle = 90
        Me.wizard_Main.FooterStyle.BorderBottomWidth = 1
        Me.wizard_Main.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderLeftWidth = 1
        Me.wizard_Main.FooterStyle.BorderRightWidth = 1
        Me.wizard_Main.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.wizard_Main.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderTopWidth = 1
        Me.wizard_Main.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.wizard_Main.ForeColor = System.Drawing.SystemColors.ControlText
        Me.wizard_Main.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.wizard_Main.HeaderImage = CType(resources.GetObject("wizard_Main.HeaderImage"), System.Drawing.Image)
        Me.wizard_Main.HeaderImageSize = New System.Drawing.Size(32, 32)
        Me.wizard_Main.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.wizard_Main.HeaderStyle.BackColorGradientAngle = 90
        Me.wizard_Main.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.wizard_Main.HeaderStyle.BorderBottomWidth = 1
        Me.wizard_Main.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.HeaderStyle.BorderLeftWidth = 1
        Me.wizard_Main.HeaderStyle.BorderRightWidth = 1
        Me.wizard_Main.HeaderStyle.BorderTopWidth = 1
        Me.wizard_Main.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.wizard_Main.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.wizard_Main.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Main.Name = "wizard_Main"
        Me.wizard_Main.Size = New System.Drawing.Size(1061, 501)
        Me.wizard_Main.TabIndex = 1
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.wpgLabTestResults, Me.wpgEvaluationTable, Me.wpgTargetYield, Me.wpgEvaluationModels, Me.wpgFinalise})
        '
        'wpgLabTestResults
        '
        Me.wpgLabTestResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpgLabTestResults.AntiAlias = False
        Me.wpgLabTestResults.Controls.Add(Me.grdLabTests)
        Me.wpgLabTestResults.Controls.Add(Me.cmdLabTestAdd)
        Me.wpgLabTestResults.Controls.Add(Me.cmdMoveUp)
        Me.wpgLabTestResults.Controls.Add(Me.cmdLabTestDelete)
        Me.wpgLabTestResults.Controls.Add(Me.cmdMoveDown)
        Me.wpgLabTestResults.Controls.Add(Me.txtScenariosSuffix3)
        Me.wpgLabTestResults.Controls.Add(Me.lblScenarioSuffix)
        Me.wpgLabTestResults.Controls.Add(Me.Label5)
        Me.wpgLabTestResults.Controls.Add(Me.txtScenariosSuffix2)
        Me.wpgLabTestResults.Controls.Add(Me.Label2)
        Me.wpgLabTestResults.Controls.Add(Me.txtScenariosSuffix1)
        Me.wpgLabTestResults.Controls.Add(Me.txtScenarioCount)
        Me.wpgLabTestResults.Controls.Add(Me.txtRecommendationName)
        Me.wpgLabTestResults.Location = New System.Drawing.Point(7, 72)
        Me.wpgLabTestResults.Name = "wpgLabTestResults"
        Me.wpgLabTestResults.PageDescription = "Alter the recommendation name to assist retrieving the recommendation later. If r" & _
            "ecommending for more than one scenario, identify each scenario with a unique name" & _
            " e.g. ""medium yield"", ""high yield"""
        Me.wpgLabTestResults.PageTitle = "New Evaluation Wizard"
        Me.wpgLabTestResults.Size = New System.Drawing.Size(1047, 371)
        Me.wpgLabTestResults.TabIndex = 7
        '
        'grdLabTests
        '
        Me.grdLabTests.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdLabTests.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdLabTests.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdLabTests.ColumnInfo = resources.GetString("grdLabTests.ColumnInfo")
        Me.grdLabTests.Location = New System.Drawing.Point(5, 72)
        Me.grdLabTests.Name = "grdLabTests"
        Me.grdLabTests.Rows.Count = 2
        Me.grdLabTests.Rows.DefaultSize = 20
        Me.grdLabTests.Size = New System.Drawing.Size(959, 299)
        Me.grdLabTests.StyleInfo = resources.GetString("grdLabTests.StyleInfo")
        Me.grdLabTests.TabIndex = 21
        '
        'cmdLabTestAdd
        '
        Me.cmdLabTestAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLabTestAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdLabTestAdd.Location = New System.Drawing.Point(970, 117)
        Me.cmdLabTestAdd.Name = "cmdLabTestAdd"
        Me.cmdLabTestAdd.Size = New System.Drawing.Size(72, 24)
        Me.cmdLabTestAdd.TabIndex = 22
        Me.cmdLabTestAdd.Text = "Add"
        '
        'cmdMoveUp
        '
        Me.cmdMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMoveUp.Location = New System.Drawing.Point(970, 214)
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.cmdMoveUp.Size = New System.Drawing.Size(72, 24)
        Me.cmdMoveUp.TabIndex = 24
        Me.cmdMoveUp.Text = "Move Up"
        '
        'cmdLabTestDelete
        '
        Me.cmdLabTestDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLabTestDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdLabTestDelete.Location = New System.Drawing.Point(970, 147)
        Me.cmdLabTestDelete.Name = "cmdLabTestDelete"
        Me.cmdLabTestDelete.Size = New System.Drawing.Size(72, 24)
        Me.cmdLabTestDelete.TabIndex = 23
        Me.cmdLabTestDelete.Text = "Delete"
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMoveDown.Location = New System.Drawing.Point(970, 244)
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.cmdMoveDown.Size = New System.Drawing.Size(72, 24)
        Me.cmdMoveDown.TabIndex = 25
        Me.cmdMoveDown.Text = "Move Down"
        '
        'txtScenariosSuffix3
        '
        Me.txtScenariosSuffix3.Location = New System.Drawing.Point(605, 44)
        Me.txtScenariosSuffix3.Name = "txtScenariosSuffix3"
        Me.txtScenariosSuffix3.Size = New System.Drawing.Size(156, 20)
        Me.txtScenariosSuffix3.TabIndex = 20
        '
        'lblScenarioSuffix
        '
        Me.lblScenarioSuffix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblScenarioSuffix.Location = New System.Drawing.Point(189, 44)
        Me.lblScenarioSuffix.Name = "lblScenarioSuffix"
        Me.lblScenarioSuffix.Size = New System.Drawing.Size(80, 23)
        Me.lblScenarioSuffix.TabIndex = 17
        Me.lblScenarioSuffix.Text = "Scenario Suffix"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(5, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 23)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Number of Scenarios"
        '
        'txtScenariosSuffix2
        '
        Me.txtScenariosSuffix2.Location = New System.Drawing.Point(441, 44)
        Me.txtScenariosSuffix2.Name = "txtScenariosSuffix2"
        Me.txtScenariosSuffix2.Size = New System.Drawing.Size(156, 20)
        Me.txtScenariosSuffix2.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 20)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Recommendation Name"
        '
        'txtScenariosSuffix1
        '
        Me.txtScenariosSuffix1.Location = New System.Drawing.Point(277, 44)
        Me.txtScenariosSuffix1.Name = "txtScenariosSuffix1"
        Me.txtScenariosSuffix1.Size = New System.Drawing.Size(154, 20)
        Me.txtScenariosSuffix1.TabIndex = 18
        '
        'txtScenarioCount
        '
        Me.txtScenarioCount.Location = New System.Drawing.Point(129, 44)
        Me.txtScenarioCount.Name = "txtScenarioCount"
        Me.txtScenarioCount.Size = New System.Drawing.Size(36, 20)
        Me.txtScenarioCount.TabIndex = 16
        '
        'txtRecommendationName
        '
        Me.txtRecommendationName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRecommendationName.BackColor = System.Drawing.Color.LightSalmon
        Me.txtRecommendationName.Location = New System.Drawing.Point(5, 20)
        Me.txtRecommendationName.Name = "txtRecommendationName"
        Me.txtRecommendationName.Size = New System.Drawing.Size(1037, 20)
        Me.txtRecommendationName.TabIndex = 14
        '
        'wpgEvaluationTable
        '
        Me.wpgEvaluationTable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpgEvaluationTable.AntiAlias = False
        Me.wpgEvaluationTable.Controls.Add(Me.TableLayoutPanel1)
        Me.wpgEvaluationTable.Controls.Add(Me.grdEvaluationTables)
        Me.wpgEvaluationTable.Location = New System.Drawing.Point(7, 72)
        Me.wpgEvaluationTable.Name = "wpgEvaluationTable"
        Me.wpgEvaluationTable.PageDescription = "Evaluation table selection"
        Me.wpgEvaluationTable.PageTitle = "New Evaluation Wizard"
        Me.wpgEvaluationTable.Size = New System.Drawing.Size(1047, 371)
        Me.wpgEvaluationTable.TabIndex = 8
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmdEvaluationSelect, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(950, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(97, 371)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'cmdEvaluationSelect
        '
        Me.cmdEvaluationSelect.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEvaluationSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdEvaluationSelect.Location = New System.Drawing.Point(3, 164)
        Me.cmdEvaluationSelect.Name = "cmdEvaluationSelect"
        Me.cmdEvaluationSelect.Size = New System.Drawing.Size(91, 43)
        Me.cmdEvaluationSelect.TabIndex = 3
        Me.cmdEvaluationSelect.Text = "Evaluation"
        '
        'grdEvaluationTables
        '
        Me.grdEvaluationTables.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdEvaluationTables.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdEvaluationTables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEvaluationTables.ColumnInfo = resources.GetString("grdEvaluationTables.ColumnInfo")
        Me.grdEvaluationTables.ExtendLastCol = True
        Me.grdEvaluationTables.Location = New System.Drawing.Point(5, 0)
        Me.grdEvaluationTables.Name = "grdEvaluationTables"
        Me.grdEvaluationTables.Rows.Count = 2
        Me.grdEvaluationTables.Rows.DefaultSize = 20
        Me.grdEvaluationTables.Size = New System.Drawing.Size(939, 371)
        Me.grdEvaluationTables.StyleInfo = resources.GetString("grdEvaluationTables.StyleInfo")
        Me.grdEvaluationTables.TabIndex = 2
        '
        'wpgTargetYield
        '
        Me.wpgTargetYield.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpgTargetYield.AntiAlias = False
        Me.wpgTargetYield.Controls.Add(Me.grdTargetYields)
        Me.wpgTargetYield.Controls.Add(Me.chkOtherNonTested)
        Me.wpgTargetYield.Controls.Add(Me.gbxOtherNonTested)
        Me.wpgTargetYield.Controls.Add(Me.lblCropVariety)
        Me.wpgTargetYield.Controls.Add(Me.txtCropVariety)
        Me.wpgTargetYield.Controls.Add(Me.txtDefaultTargetYield2)
        Me.wpgTargetYield.Controls.Add(Me.txtDefaultTargetYield3)
        Me.wpgTargetYield.Controls.Add(Me.lblDefaultTargetYield)
        Me.wpgTargetYield.Controls.Add(Me.txtDefaultTargetYield1)
        Me.wpgTargetYield.Location = New System.Drawing.Point(7, 72)
        Me.wpgTargetYield.Name = "wpgTargetYield"
        Me.wpgTargetYield.PageDescription = "For soil tests, if required: enter target yields, enter variety, alter paddock se" & _
            "ction areas and include a non-tested paddock section.  For plant tests: target y" & _
            "ield is not required"
        Me.wpgTargetYield.PageTitle = "New Evaluation Wizard"
        Me.wpgTargetYield.Size = New System.Drawing.Size(1047, 371)
        Me.wpgTargetYield.TabIndex = 9
        '
        'grdTargetYields
        '
        Me.grdTargetYields.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdTargetYields.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdTargetYields.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTargetYields.ColumnInfo = resources.GetString("grdTargetYields.ColumnInfo")
        Me.grdTargetYields.Location = New System.Drawing.Point(5, 24)
        Me.grdTargetYields.Name = "grdTargetYields"
        Me.grdTargetYields.Rows.Count = 2
        Me.grdTargetYields.Rows.DefaultSize = 20
        Me.grdTargetYields.Size = New System.Drawing.Size(1037, 213)
        Me.grdTargetYields.StyleInfo = resources.GetString("grdTargetYields.StyleInfo")
        Me.grdTargetYields.TabIndex = 15
        '
        'chkOtherNonTested
        '
        Me.chkOtherNonTested.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkOtherNonTested.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOtherNonTested.Location = New System.Drawing.Point(5, 237)
        Me.chkOtherNonTested.Name = "chkOtherNonTested"
        Me.chkOtherNonTested.Size = New System.Drawing.Size(424, 24)
        Me.chkOtherNonTested.TabIndex = 16
        Me.chkOtherNonTested.Text = "Do you have a non tested section to be included in the recommendation?"
        '
        'gbxOtherNonTested
        '
        Me.gbxOtherNonTested.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxOtherNonTested.Controls.Add(Me.Label7)
        Me.gbxOtherNonTested.Controls.Add(Me.txtPaddockSectionTotal)
        Me.gbxOtherNonTested.Controls.Add(Me.Label9)
        Me.gbxOtherNonTested.Controls.Add(Me.txtPaddockArea)
        Me.gbxOtherNonTested.Controls.Add(Me.Label6)
        Me.gbxOtherNonTested.Controls.Add(Me.txtNonTestedCrop)
        Me.gbxOtherNonTested.Controls.Add(Me.Label4)
        Me.gbxOtherNonTested.Controls.Add(Me.txtNonTestedArea)
        Me.gbxOtherNonTested.Controls.Add(Me.cmdOtherPaddockSectionSelect)
        Me.gbxOtherNonTested.Controls.Add(Me.txtOtherPaddockSection)
        Me.gbxOtherNonTested.Controls.Add(Me.lblOtherPaddockSection)
        Me.gbxOtherNonTested.Controls.Add(Me.cmdOtherManagementZoneSelect)
        Me.gbxOtherNonTested.Controls.Add(Me.txtOtherManagementZone)
        Me.gbxOtherNonTested.Controls.Add(Me.lblOtherManagementZone)
        Me.gbxOtherNonTested.Controls.Add(Me.cmdOtherPaddockSelect)
        Me.gbxOtherNonTested.Controls.Add(Me.txtOtherPaddock)
        Me.gbxOtherNonTested.Controls.Add(Me.lblOtherPaddock)
        Me.gbxOtherNonTested.Controls.Add(Me.txtOtherTargetYield3)
        Me.gbxOtherNonTested.Controls.Add(Me.txtOtherTargetYield2)
        Me.gbxOtherNonTested.Controls.Add(Me.lblOtherTargetYield)
        Me.gbxOtherNonTested.Controls.Add(Me.txtOtherTargetYield1)
        Me.gbxOtherNonTested.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxOtherNonTested.Location = New System.Drawing.Point(5, 265)
        Me.gbxOtherNonTested.Name = "gbxOtherNonTested"
        Me.gbxOtherNonTested.Size = New System.Drawing.Size(752, 104)
        Me.gbxOtherNonTested.TabIndex = 17
        Me.gbxOtherNonTested.TabStop = False
        Me.gbxOtherNonTested.Text = "Non tested section details"
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(200, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 23)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Pad Sect Total"
        '
        'txtPaddockSectionTotal
        '
        Me.txtPaddockSectionTotal.Location = New System.Drawing.Point(280, 72)
        Me.txtPaddockSectionTotal.Name = "txtPaddockSectionTotal"
        Me.txtPaddockSectionTotal.ReadOnly = True
        Me.txtPaddockSectionTotal.Size = New System.Drawing.Size(72, 20)
        Me.txtPaddockSectionTotal.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(200, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 23)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Paddock Area"
        '
        'txtPaddockArea
        '
        Me.txtPaddockArea.Location = New System.Drawing.Point(280, 48)
        Me.txtPaddockArea.Name = "txtPaddockArea"
        Me.txtPaddockArea.ReadOnly = True
        Me.txtPaddockArea.Size = New System.Drawing.Size(72, 20)
        Me.txtPaddockArea.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(12, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 23)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Non Tested Crop"
        '
        'txtNonTestedCrop
        '
        Me.txtNonTestedCrop.Location = New System.Drawing.Point(124, 72)
        Me.txtNonTestedCrop.Name = "txtNonTestedCrop"
        Me.txtNonTestedCrop.ReadOnly = True
        Me.txtNonTestedCrop.Size = New System.Drawing.Size(72, 20)
        Me.txtNonTestedCrop.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(12, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 23)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Non Tested Area (ha)"
        '
        'txtNonTestedArea
        '
        Me.txtNonTestedArea.Location = New System.Drawing.Point(124, 48)
        Me.txtNonTestedArea.Name = "txtNonTestedArea"
        Me.txtNonTestedArea.ReadOnly = True
        Me.txtNonTestedArea.Size = New System.Drawing.Size(72, 20)
        Me.txtNonTestedArea.TabIndex = 8
        '
        'cmdOtherPaddockSectionSelect
        '
        Me.cmdOtherPaddockSectionSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOtherPaddockSectionSelect.Location = New System.Drawing.Point(696, 72)
        Me.cmdOtherPaddockSectionSelect.Name = "cmdOtherPaddockSectionSelect"
        Me.cmdOtherPaddockSectionSelect.Size = New System.Drawing.Size(48, 23)
        Me.cmdOtherPaddockSectionSelect.TabIndex = 20
        Me.cmdOtherPaddockSectionSelect.Text = "Select"
        '
        'txtOtherPaddockSection
        '
        Me.txtOtherPaddockSection.Location = New System.Drawing.Point(476, 72)
        Me.txtOtherPaddockSection.Name = "txtOtherPaddockSection"
        Me.txtOtherPaddockSection.ReadOnly = True
        Me.txtOtherPaddockSection.Size = New System.Drawing.Size(216, 20)
        Me.txtOtherPaddockSection.TabIndex = 19
        '
        'lblOtherPaddockSection
        '
        Me.lblOtherPaddockSection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOtherPaddockSection.Location = New System.Drawing.Point(376, 72)
        Me.lblOtherPaddockSection.Name = "lblOtherPaddockSection"
        Me.lblOtherPaddockSection.Size = New System.Drawing.Size(100, 23)
        Me.lblOtherPaddockSection.TabIndex = 18
        Me.lblOtherPaddockSection.Text = "Paddock Section"
        '
        'cmdOtherManagementZoneSelect
        '
        Me.cmdOtherManagementZoneSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOtherManagementZoneSelect.Location = New System.Drawing.Point(696, 48)
        Me.cmdOtherManagementZoneSelect.Name = "cmdOtherManagementZoneSelect"
        Me.cmdOtherManagementZoneSelect.Size = New System.Drawing.Size(48, 23)
        Me.cmdOtherManagementZoneSelect.TabIndex = 13
        Me.cmdOtherManagementZoneSelect.Text = "Select"
        '
        'txtOtherManagementZone
        '
        Me.txtOtherManagementZone.Location = New System.Drawing.Point(476, 48)
        Me.txtOtherManagementZone.Name = "txtOtherManagementZone"
        Me.txtOtherManagementZone.ReadOnly = True
        Me.txtOtherManagementZone.Size = New System.Drawing.Size(216, 20)
        Me.txtOtherManagementZone.TabIndex = 12
        '
        'lblOtherManagementZone
        '
        Me.lblOtherManagementZone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOtherManagementZone.Location = New System.Drawing.Point(376, 48)
        Me.lblOtherManagementZone.Name = "lblOtherManagementZone"
        Me.lblOtherManagementZone.Size = New System.Drawing.Size(100, 23)
        Me.lblOtherManagementZone.TabIndex = 11
        Me.lblOtherManagementZone.Text = "Management Zone"
        '
        'cmdOtherPaddockSelect
        '
        Me.cmdOtherPaddockSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOtherPaddockSelect.Location = New System.Drawing.Point(696, 24)
        Me.cmdOtherPaddockSelect.Name = "cmdOtherPaddockSelect"
        Me.cmdOtherPaddockSelect.Size = New System.Drawing.Size(48, 23)
        Me.cmdOtherPaddockSelect.TabIndex = 6
        Me.cmdOtherPaddockSelect.Text = "Select"
        '
        'txtOtherPaddock
        '
        Me.txtOtherPaddock.Location = New System.Drawing.Point(476, 24)
        Me.txtOtherPaddock.Name = "txtOtherPaddock"
        Me.txtOtherPaddock.ReadOnly = True
        Me.txtOtherPaddock.Size = New System.Drawing.Size(216, 20)
        Me.txtOtherPaddock.TabIndex = 5
        '
        'lblOtherPaddock
        '
        Me.lblOtherPaddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOtherPaddock.Location = New System.Drawing.Point(376, 24)
        Me.lblOtherPaddock.Name = "lblOtherPaddock"
        Me.lblOtherPaddock.Size = New System.Drawing.Size(100, 23)
        Me.lblOtherPaddock.TabIndex = 4
        Me.lblOtherPaddock.Text = "Paddock"
        '
        'txtOtherTargetYield3
        '
        Me.txtOtherTargetYield3.Location = New System.Drawing.Point(296, 24)
        Me.txtOtherTargetYield3.Name = "txtOtherTargetYield3"
        Me.txtOtherTargetYield3.Size = New System.Drawing.Size(72, 20)
        Me.txtOtherTargetYield3.TabIndex = 3
        '
        'txtOtherTargetYield2
        '
        Me.txtOtherTargetYield2.Location = New System.Drawing.Point(208, 24)
        Me.txtOtherTargetYield2.Name = "txtOtherTargetYield2"
        Me.txtOtherTargetYield2.Size = New System.Drawing.Size(72, 20)
        Me.txtOtherTargetYield2.TabIndex = 2
        '
        'lblOtherTargetYield
        '
        Me.lblOtherTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOtherTargetYield.Location = New System.Drawing.Point(12, 24)
        Me.lblOtherTargetYield.Name = "lblOtherTargetYield"
        Me.lblOtherTargetYield.Size = New System.Drawing.Size(100, 23)
        Me.lblOtherTargetYield.TabIndex = 0
        Me.lblOtherTargetYield.Text = "Target Yield"
        '
        'txtOtherTargetYield1
        '
        Me.txtOtherTargetYield1.Location = New System.Drawing.Point(124, 24)
        Me.txtOtherTargetYield1.Name = "txtOtherTargetYield1"
        Me.txtOtherTargetYield1.Size = New System.Drawing.Size(72, 20)
        Me.txtOtherTargetYield1.TabIndex = 1
        '
        'lblCropVariety
        '
        Me.lblCropVariety.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCropVariety.Location = New System.Drawing.Point(337, 0)
        Me.lblCropVariety.Name = "lblCropVariety"
        Me.lblCropVariety.Size = New System.Drawing.Size(52, 20)
        Me.lblCropVariety.TabIndex = 13
        Me.lblCropVariety.Text = "Variety"
        '
        'txtCropVariety
        '
        Me.txtCropVariety.BackColor = System.Drawing.Color.LightSalmon
        Me.txtCropVariety.Location = New System.Drawing.Point(393, 0)
        Me.txtCropVariety.Name = "txtCropVariety"
        Me.txtCropVariety.Size = New System.Drawing.Size(186, 20)
        Me.txtCropVariety.TabIndex = 14
        '
        'txtDefaultTargetYield2
        '
        Me.txtDefaultTargetYield2.BackColor = System.Drawing.Color.LightSalmon
        Me.txtDefaultTargetYield2.Location = New System.Drawing.Point(169, 0)
        Me.txtDefaultTargetYield2.Name = "txtDefaultTargetYield2"
        Me.txtDefaultTargetYield2.Size = New System.Drawing.Size(72, 20)
        Me.txtDefaultTargetYield2.TabIndex = 11
        '
        'txtDefaultTargetYield3
        '
        Me.txtDefaultTargetYield3.BackColor = System.Drawing.Color.LightSalmon
        Me.txtDefaultTargetYield3.Location = New System.Drawing.Point(257, 0)
        Me.txtDefaultTargetYield3.Name = "txtDefaultTargetYield3"
        Me.txtDefaultTargetYield3.Size = New System.Drawing.Size(72, 20)
        Me.txtDefaultTargetYield3.TabIndex = 12
        '
        'lblDefaultTargetYield
        '
        Me.lblDefaultTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefaultTargetYield.Location = New System.Drawing.Point(5, 0)
        Me.lblDefaultTargetYield.Name = "lblDefaultTargetYield"
        Me.lblDefaultTargetYield.Size = New System.Drawing.Size(72, 20)
        Me.lblDefaultTargetYield.TabIndex = 9
        Me.lblDefaultTargetYield.Text = "Target yields"
        '
        'txtDefaultTargetYield1
        '
        Me.txtDefaultTargetYield1.BackColor = System.Drawing.Color.LightSalmon
        Me.txtDefaultTargetYield1.Location = New System.Drawing.Point(81, 0)
        Me.txtDefaultTargetYield1.Name = "txtDefaultTargetYield1"
        Me.txtDefaultTargetYield1.Size = New System.Drawing.Size(72, 20)
        Me.txtDefaultTargetYield1.TabIndex = 10
        '
        'wpgEvaluationModels
        '
        Me.wpgEvaluationModels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpgEvaluationModels.AntiAlias = False
        Me.wpgEvaluationModels.Controls.Add(Me.GroupBox_pHDesired)
        Me.wpgEvaluationModels.Controls.Add(Me.GroupBox_EvaluationParameters)
        Me.wpgEvaluationModels.Controls.Add(Me.grdParameters)
        Me.wpgEvaluationModels.Controls.Add(Me.cboEvalModelScenario)
        Me.wpgEvaluationModels.Controls.Add(Me.lblEvalModelScenario)
        Me.wpgEvaluationModels.Controls.Add(Me.grdEvalModels)
        Me.wpgEvaluationModels.Location = New System.Drawing.Point(7, 72)
        Me.wpgEvaluationModels.Name = "wpgEvaluationModels"
        Me.wpgEvaluationModels.PageDescription = "View and Edit Evaluation Model parameters...."
        Me.wpgEvaluationModels.PageTitle = "New Evaluation Wizard"
        Me.wpgEvaluationModels.Size = New System.Drawing.Size(1047, 371)
        Me.wpgEvaluationModels.TabIndex = 10
        '
        'GroupBox_pHDesired
        '
        Me.GroupBox_pHDesired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_pHDesired.Controls.Add(Me.text_pHDesired)
        Me.GroupBox_pHDesired.Controls.Add(Me.label_pHDesired)
        Me.GroupBox_pHDesired.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox_pHDesired.Location = New System.Drawing.Point(898, 0)
        Me.GroupBox_pHDesired.Name = "GroupBox_pHDesired"
        Me.GroupBox_pHDesired.Size = New System.Drawing.Size(144, 76)
        Me.GroupBox_pHDesired.TabIndex = 12
        Me.GroupBox_pHDesired.TabStop = False
        Me.GroupBox_pHDesired.Text = "Apply Target pH to all"
        '
        'text_pHDesired
        '
        Me.text_pHDesired.BackColor = System.Drawing.Color.LightSalmon
        Me.text_pHDesired.Location = New System.Drawing.Point(68, 24)
        Me.text_pHDesired.Name = "text_pHDesired"
        Me.text_pHDesired.Size = New System.Drawing.Size(72, 20)
        Me.text_pHDesired.TabIndex = 1
        Me.text_pHDesired.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_pHDesired
        '
        Me.label_pHDesired.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_pHDesired.Location = New System.Drawing.Point(8, 24)
        Me.label_pHDesired.Name = "label_pHDesired"
        Me.label_pHDesired.Size = New System.Drawing.Size(60, 20)
        Me.label_pHDesired.TabIndex = 0
        Me.label_pHDesired.Text = "Target pH"
        '
        'GroupBox_EvaluationParameters
        '
        Me.GroupBox_EvaluationParameters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_EvaluationParameters.Controls.Add(Me.button_SelectGrainGrade)
        Me.GroupBox_EvaluationParameters.Controls.Add(Me.text_DefaultGrainGrade)
        Me.GroupBox_EvaluationParameters.Controls.Add(Me.label_DefaultGrainGrade)
        Me.GroupBox_EvaluationParameters.Controls.Add(Me.button_SelectEvalModelParameter)
        Me.GroupBox_EvaluationParameters.Controls.Add(Me.label_DefaultEvalModelParameter)
        Me.GroupBox_EvaluationParameters.Controls.Add(Me.text_DefaultEvalModelParameter)
        Me.GroupBox_EvaluationParameters.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox_EvaluationParameters.Location = New System.Drawing.Point(255, 0)
        Me.GroupBox_EvaluationParameters.Name = "GroupBox_EvaluationParameters"
        Me.GroupBox_EvaluationParameters.Size = New System.Drawing.Size(637, 76)
        Me.GroupBox_EvaluationParameters.TabIndex = 9
        Me.GroupBox_EvaluationParameters.TabStop = False
        Me.GroupBox_EvaluationParameters.Text = "Apply Evaluation Parameters to all Lab Tests "
        '
        'button_SelectGrainGrade
        '
        Me.button_SelectGrainGrade.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_SelectGrainGrade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_SelectGrainGrade.AutoSize = True
        Me.button_SelectGrainGrade.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_SelectGrainGrade.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_SelectGrainGrade.Image = CType(resources.GetObject("button_SelectGrainGrade.Image"), System.Drawing.Image)
        Me.button_SelectGrainGrade.Location = New System.Drawing.Point(606, 46)
        Me.button_SelectGrainGrade.Name = "button_SelectGrainGrade"
        Me.button_SelectGrainGrade.Size = New System.Drawing.Size(25, 22)
        Me.button_SelectGrainGrade.TabIndex = 6
        Me.button_SelectGrainGrade.Tooltip = "Select Grain Grade for All"
        '
        'text_DefaultGrainGrade
        '
        Me.text_DefaultGrainGrade.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_DefaultGrainGrade.BackColor = System.Drawing.Color.LightSalmon
        Me.text_DefaultGrainGrade.Location = New System.Drawing.Point(132, 48)
        Me.text_DefaultGrainGrade.Name = "text_DefaultGrainGrade"
        Me.text_DefaultGrainGrade.ReadOnly = True
        Me.text_DefaultGrainGrade.Size = New System.Drawing.Size(473, 20)
        Me.text_DefaultGrainGrade.TabIndex = 5
        '
        'label_DefaultGrainGrade
        '
        Me.label_DefaultGrainGrade.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_DefaultGrainGrade.Location = New System.Drawing.Point(8, 48)
        Me.label_DefaultGrainGrade.Name = "label_DefaultGrainGrade"
        Me.label_DefaultGrainGrade.Size = New System.Drawing.Size(68, 20)
        Me.label_DefaultGrainGrade.TabIndex = 4
        Me.label_DefaultGrainGrade.Text = "Grain Grade"
        '
        'button_SelectEvalModelParameter
        '
        Me.button_SelectEvalModelParameter.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_SelectEvalModelParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_SelectEvalModelParameter.AutoSize = True
        Me.button_SelectEvalModelParameter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_SelectEvalModelParameter.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_SelectEvalModelParameter.Image = CType(resources.GetObject("button_SelectEvalModelParameter.Image"), System.Drawing.Image)
        Me.button_SelectEvalModelParameter.Location = New System.Drawing.Point(606, 22)
        Me.button_SelectEvalModelParameter.Name = "button_SelectEvalModelParameter"
        Me.button_SelectEvalModelParameter.Size = New System.Drawing.Size(25, 22)
        Me.button_SelectEvalModelParameter.TabIndex = 2
        Me.button_SelectEvalModelParameter.Tooltip = "Select Evaluation parameter for All"
        '
        'label_DefaultEvalModelParameter
        '
        Me.label_DefaultEvalModelParameter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_DefaultEvalModelParameter.Location = New System.Drawing.Point(8, 24)
        Me.label_DefaultEvalModelParameter.Name = "label_DefaultEvalModelParameter"
        Me.label_DefaultEvalModelParameter.Size = New System.Drawing.Size(116, 20)
        Me.label_DefaultEvalModelParameter.TabIndex = 0
        Me.label_DefaultEvalModelParameter.Text = "Evaluation Parameters"
        Me.label_DefaultEvalModelParameter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'text_DefaultEvalModelParameter
        '
        Me.text_DefaultEvalModelParameter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_DefaultEvalModelParameter.BackColor = System.Drawing.Color.LightSalmon
        Me.text_DefaultEvalModelParameter.Location = New System.Drawing.Point(132, 25)
        Me.text_DefaultEvalModelParameter.Name = "text_DefaultEvalModelParameter"
        Me.text_DefaultEvalModelParameter.ReadOnly = True
        Me.text_DefaultEvalModelParameter.Size = New System.Drawing.Size(473, 20)
        Me.text_DefaultEvalModelParameter.TabIndex = 1
        '
        'grdParameters
        '
        Me.grdParameters.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdParameters.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdParameters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdParameters.ColumnInfo = resources.GetString("grdParameters.ColumnInfo")
        Me.grdParameters.Location = New System.Drawing.Point(255, 78)
        Me.grdParameters.Name = "grdParameters"
        Me.grdParameters.Rows.Count = 2
        Me.grdParameters.Rows.DefaultSize = 20
        Me.grdParameters.Size = New System.Drawing.Size(787, 290)
        Me.grdParameters.StyleInfo = resources.GetString("grdParameters.StyleInfo")
        Me.grdParameters.TabIndex = 11
        '
        'cboEvalModelScenario
        '
        Me.cboEvalModelScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEvalModelScenario.Location = New System.Drawing.Point(183, 0)
        Me.cboEvalModelScenario.Name = "cboEvalModelScenario"
        Me.cboEvalModelScenario.Size = New System.Drawing.Size(68, 21)
        Me.cboEvalModelScenario.TabIndex = 7
        '
        'lblEvalModelScenario
        '
        Me.lblEvalModelScenario.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEvalModelScenario.Location = New System.Drawing.Point(5, 0)
        Me.lblEvalModelScenario.Name = "lblEvalModelScenario"
        Me.lblEvalModelScenario.Size = New System.Drawing.Size(180, 23)
        Me.lblEvalModelScenario.TabIndex = 6
        Me.lblEvalModelScenario.Text = "Scenario to view Evaluation Model"
        '
        'grdEvalModels
        '
        Me.grdEvalModels.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdEvalModels.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdEvalModels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdEvalModels.ColumnInfo = "1,0,0,0,0,100,Columns:0{Name:""EvalModel"";Caption:""Evaluation model"";Style:""Combo" & _
            "List:""""..."""";"";}" & vbTab
        Me.grdEvalModels.ExtendLastCol = True
        Me.grdEvalModels.Location = New System.Drawing.Point(3, 32)
        Me.grdEvalModels.Name = "grdEvalModels"
        Me.grdEvalModels.Rows.Count = 2
        Me.grdEvalModels.Rows.DefaultSize = 20
        Me.grdEvalModels.Size = New System.Drawing.Size(248, 336)
        Me.grdEvalModels.StyleInfo = resources.GetString("grdEvalModels.StyleInfo")
        Me.grdEvalModels.TabIndex = 8
        '
        'wpgFinalise
        '
        Me.wpgFinalise.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wpgFinalise.AntiAlias = False
        Me.wpgFinalise.Controls.Add(Me.lblGeneration)
        Me.wpgFinalise.Controls.Add(Me.pbrGeneration)
        Me.wpgFinalise.Location = New System.Drawing.Point(7, 72)
        Me.wpgFinalise.Name = "wpgFinalise"
        Me.wpgFinalise.PageDescription = "The evaluation parameters have been collected and the Recommendation is now being" & _
            " generated.  This may take several minutes to complete."
        Me.wpgFinalise.PageTitle = "New Evaluation Wizard"
        Me.wpgFinalise.Size = New System.Drawing.Size(1047, 371)
        Me.wpgFinalise.TabIndex = 11
        '
        'lblGeneration
        '
        Me.lblGeneration.Location = New System.Drawing.Point(3, 0)
        Me.lblGeneration.Name = "lblGeneration"
        Me.lblGeneration.Size = New System.Drawing.Size(200, 16)
        Me.lblGeneration.TabIndex = 5
        Me.lblGeneration.Text = "Evaluation generation progress"
        '
        'pbrGeneration
        '
        Me.pbrGeneration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbrGeneration.Location = New System.Drawing.Point(3, 20)
        Me.pbrGeneration.Name = "pbrGeneration"
        Me.pbrGeneration.Size = New System.Drawing.Size(1039, 12)
        Me.pbrGeneration.TabIndex = 4
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'frmWizardEvaluation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1061, 501)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "frmWizardEvaluation"
        Me.ShowInTaskbar = False
        Me.Text = "Evaluation Wizard"
        Me.wizard_Main.ResumeLayout(False)
        Me.wpgLabTestResults.ResumeLayout(False)
        Me.wpgLabTestResults.PerformLayout()
        CType(Me.grdLabTests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpgEvaluationTable.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.grdEvaluationTables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpgTargetYield.ResumeLayout(False)
        Me.wpgTargetYield.PerformLayout()
        CType(Me.grdTargetYields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxOtherNonTested.ResumeLayout(False)
        Me.gbxOtherNonTested.PerformLayout()
        Me.wpgEvaluationModels.ResumeLayout(False)
        Me.GroupBox_pHDesired.ResumeLayout(False)
        Me.GroupBox_pHDesired.PerformLayout()
        Me.GroupBox_EvaluationParameters.ResumeLayout(False)
        Me.GroupBox_EvaluationParameters.PerformLayout()
        CType(Me.grdParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEvalModels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpgFinalise.ResumeLayout(False)
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
