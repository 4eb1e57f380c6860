<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardRecommendationBlank
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardRecommendationBlank))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage
        Me.cmdRecommendationAdd = New System.Windows.Forms.Button
        Me.cmdMoveUp = New System.Windows.Forms.Button
        Me.cmdRecommendationDelete = New System.Windows.Forms.Button
        Me.cmdMoveDown = New System.Windows.Forms.Button
        Me.cmdPaddockSelect = New System.Windows.Forms.Button
        Me.txtPaddock = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdRecommendation = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdGrowingSeasonSelect = New System.Windows.Forms.Button
        Me.txtGrowingSeason = New System.Windows.Forms.TextBox
        Me.lblGrowingSeason = New System.Windows.Forms.Label
        Me.txtRecommendationName = New System.Windows.Forms.TextBox
        Me.lblRecommendationName = New System.Windows.Forms.Label
        Me.wizard_Main.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        CType(Me.grdRecommendation, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.wizard_Main.Size = New System.Drawing.Size(665, 441)
        Me.wizard_Main.TabIndex = 1
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1})
        '
        'WizardPage1
        '
        Me.WizardPage1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.Controls.Add(Me.cmdRecommendationAdd)
        Me.WizardPage1.Controls.Add(Me.cmdMoveUp)
        Me.WizardPage1.Controls.Add(Me.cmdRecommendationDelete)
        Me.WizardPage1.Controls.Add(Me.cmdMoveDown)
        Me.WizardPage1.Controls.Add(Me.cmdPaddockSelect)
        Me.WizardPage1.Controls.Add(Me.txtPaddock)
        Me.WizardPage1.Controls.Add(Me.Label1)
        Me.WizardPage1.Controls.Add(Me.grdRecommendation)
        Me.WizardPage1.Controls.Add(Me.cmdGrowingSeasonSelect)
        Me.WizardPage1.Controls.Add(Me.txtGrowingSeason)
        Me.WizardPage1.Controls.Add(Me.lblGrowingSeason)
        Me.WizardPage1.Controls.Add(Me.txtRecommendationName)
        Me.WizardPage1.Controls.Add(Me.lblRecommendationName)
        Me.WizardPage1.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageDescription = "Enter new Recommendation name and select Growing Season, Management Zones and Pa" & _
            "ddock Sections for the new Recommendation"
        Me.WizardPage1.PageTitle = "Welcome to the New Recommendation Wizard"
        Me.WizardPage1.Size = New System.Drawing.Size(651, 311)
        Me.WizardPage1.TabIndex = 7
        '
        'cmdRecommendationAdd
        '
        Me.cmdRecommendationAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRecommendationAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRecommendationAdd.Location = New System.Drawing.Point(574, 98)
        Me.cmdRecommendationAdd.Name = "cmdRecommendationAdd"
        Me.cmdRecommendationAdd.Size = New System.Drawing.Size(72, 24)
        Me.cmdRecommendationAdd.TabIndex = 39
        Me.cmdRecommendationAdd.Text = "Add"
        '
        'cmdMoveUp
        '
        Me.cmdMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMoveUp.Location = New System.Drawing.Point(574, 166)
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.cmdMoveUp.Size = New System.Drawing.Size(72, 24)
        Me.cmdMoveUp.TabIndex = 41
        Me.cmdMoveUp.Text = "Move Up"
        '
        'cmdRecommendationDelete
        '
        Me.cmdRecommendationDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRecommendationDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRecommendationDelete.Location = New System.Drawing.Point(574, 126)
        Me.cmdRecommendationDelete.Name = "cmdRecommendationDelete"
        Me.cmdRecommendationDelete.Size = New System.Drawing.Size(72, 24)
        Me.cmdRecommendationDelete.TabIndex = 40
        Me.cmdRecommendationDelete.Text = "Delete"
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMoveDown.Location = New System.Drawing.Point(574, 214)
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.cmdMoveDown.Size = New System.Drawing.Size(72, 24)
        Me.cmdMoveDown.TabIndex = 42
        Me.cmdMoveDown.Text = "Move Down"
        '
        'cmdPaddockSelect
        '
        Me.cmdPaddockSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPaddockSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPaddockSelect.Location = New System.Drawing.Point(598, 54)
        Me.cmdPaddockSelect.Name = "cmdPaddockSelect"
        Me.cmdPaddockSelect.Size = New System.Drawing.Size(48, 23)
        Me.cmdPaddockSelect.TabIndex = 38
        Me.cmdPaddockSelect.Text = "Select"
        '
        'txtPaddock
        '
        Me.txtPaddock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPaddock.Location = New System.Drawing.Point(133, 56)
        Me.txtPaddock.Name = "txtPaddock"
        Me.txtPaddock.ReadOnly = True
        Me.txtPaddock.Size = New System.Drawing.Size(459, 20)
        Me.txtPaddock.TabIndex = 37
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(5, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 20)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Paddock"
        '
        'grdRecommendation
        '
        Me.grdRecommendation.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRecommendation.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRecommendation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRecommendation.ColumnInfo = resources.GetString("grdRecommendation.ColumnInfo")
        Me.grdRecommendation.Location = New System.Drawing.Point(5, 84)
        Me.grdRecommendation.Name = "grdRecommendation"
        Me.grdRecommendation.Rows.Count = 2
        Me.grdRecommendation.Rows.DefaultSize = 20
        Me.grdRecommendation.Size = New System.Drawing.Size(563, 227)
        Me.grdRecommendation.StyleInfo = resources.GetString("grdRecommendation.StyleInfo")
        Me.grdRecommendation.TabIndex = 35
        '
        'cmdGrowingSeasonSelect
        '
        Me.cmdGrowingSeasonSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGrowingSeasonSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdGrowingSeasonSelect.Location = New System.Drawing.Point(598, 26)
        Me.cmdGrowingSeasonSelect.Name = "cmdGrowingSeasonSelect"
        Me.cmdGrowingSeasonSelect.Size = New System.Drawing.Size(48, 23)
        Me.cmdGrowingSeasonSelect.TabIndex = 34
        Me.cmdGrowingSeasonSelect.Text = "Select"
        '
        'txtGrowingSeason
        '
        Me.txtGrowingSeason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGrowingSeason.Location = New System.Drawing.Point(133, 28)
        Me.txtGrowingSeason.Name = "txtGrowingSeason"
        Me.txtGrowingSeason.ReadOnly = True
        Me.txtGrowingSeason.Size = New System.Drawing.Size(459, 20)
        Me.txtGrowingSeason.TabIndex = 33
        '
        'lblGrowingSeason
        '
        Me.lblGrowingSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGrowingSeason.Location = New System.Drawing.Point(5, 28)
        Me.lblGrowingSeason.Name = "lblGrowingSeason"
        Me.lblGrowingSeason.Size = New System.Drawing.Size(128, 20)
        Me.lblGrowingSeason.TabIndex = 32
        Me.lblGrowingSeason.Text = "Growing Season"
        '
        'txtRecommendationName
        '
        Me.txtRecommendationName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRecommendationName.Location = New System.Drawing.Point(133, 0)
        Me.txtRecommendationName.MaxLength = 100
        Me.txtRecommendationName.Name = "txtRecommendationName"
        Me.txtRecommendationName.Size = New System.Drawing.Size(513, 20)
        Me.txtRecommendationName.TabIndex = 31
        '
        'lblRecommendationName
        '
        Me.lblRecommendationName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecommendationName.Location = New System.Drawing.Point(5, 0)
        Me.lblRecommendationName.Name = "lblRecommendationName"
        Me.lblRecommendationName.Size = New System.Drawing.Size(128, 20)
        Me.lblRecommendationName.TabIndex = 30
        Me.lblRecommendationName.Text = "Recommendation Name"
        '
        'frmWizardRecommendationBlank
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 441)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "frmWizardRecommendationBlank"
        Me.ShowInTaskbar = False
        Me.Text = "Blank Recommendation Wizard"
        Me.wizard_Main.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        CType(Me.grdRecommendation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wizard_Main As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents cmdRecommendationAdd As System.Windows.Forms.Button
    Friend WithEvents cmdMoveUp As System.Windows.Forms.Button
    Friend WithEvents cmdRecommendationDelete As System.Windows.Forms.Button
    Friend WithEvents cmdMoveDown As System.Windows.Forms.Button
    Friend WithEvents cmdPaddockSelect As System.Windows.Forms.Button
    Friend WithEvents txtPaddock As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdRecommendation As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdGrowingSeasonSelect As System.Windows.Forms.Button
    Friend WithEvents txtGrowingSeason As System.Windows.Forms.TextBox
    Friend WithEvents lblGrowingSeason As System.Windows.Forms.Label
    Friend WithEvents txtRecommendationName As System.Windows.Forms.TextBox
    Friend WithEvents lblRecommendationName As System.Windows.Forms.Label
End Class
