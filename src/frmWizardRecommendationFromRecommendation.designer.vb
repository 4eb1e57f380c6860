<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardRecommendationFromRecommendation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardRecommendationFromRecommendation))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage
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
        '
        '
        '
        Me.wizard_Main.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BackColorGradientAngle = 90
        Me.wizard_Main.FooterStyle.BorderBottomWidth = 1
        Me.wizard_Main.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderLeftWidth = 1
        Me.wizard_Main.FooterStyle.BorderRightWidth = 1
        Me.wizard_Main.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.wizard_Main.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderTopWidth = 1
        Me.wizard_Main.FooterStyle.Class = ""
        Me.wizard_Main.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wizard_Main.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.wizard_Main.ForeColor = System.Drawing.SystemColors.ControlText
        Me.wizard_Main.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.wizard_Main.HeaderImage = CType(resources.GetObject("wizard_Main.HeaderImage"), System.Drawing.Image)
        Me.wizard_Main.HeaderImageSize = New System.Drawing.Size(32, 32)
        '
        '
        '
        Me.wizard_Main.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.wizard_Main.HeaderStyle.BackColorGradientAngle = 90
        Me.wizard_Main.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.wizard_Main.HeaderStyle.BorderBottomWidth = 1
        Me.wizard_Main.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.HeaderStyle.BorderLeftWidth = 1
        Me.wizard_Main.HeaderStyle.BorderRightWidth = 1
        Me.wizard_Main.HeaderStyle.BorderTopWidth = 1
        Me.wizard_Main.HeaderStyle.Class = ""
        Me.wizard_Main.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wizard_Main.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.wizard_Main.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.wizard_Main.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Main.Name = "wizard_Main"
        Me.wizard_Main.Size = New System.Drawing.Size(823, 442)
        Me.wizard_Main.TabIndex = 1
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1})
        '
        'WizardPage1
        '
        Me.WizardPage1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage1.AntiAlias = False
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
        Me.WizardPage1.Size = New System.Drawing.Size(809, 312)
        '
        '
        '
        Me.WizardPage1.Style.Class = ""
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1.StyleMouseDown.Class = ""
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1.StyleMouseOver.Class = ""
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.TabIndex = 7
        '
        'grdRecommendation
        '
        Me.grdRecommendation.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRecommendation.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRecommendation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRecommendation.ColumnInfo = resources.GetString("grdRecommendation.ColumnInfo")
        Me.grdRecommendation.Location = New System.Drawing.Point(0, 51)
        Me.grdRecommendation.Name = "grdRecommendation"
        Me.grdRecommendation.Rows.Count = 2
        Me.grdRecommendation.Rows.DefaultSize = 20
        Me.grdRecommendation.Size = New System.Drawing.Size(809, 258)
        Me.grdRecommendation.StyleInfo = resources.GetString("grdRecommendation.StyleInfo")
        Me.grdRecommendation.TabIndex = 23
        '
        'cmdGrowingSeasonSelect
        '
        Me.cmdGrowingSeasonSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGrowingSeasonSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdGrowingSeasonSelect.Location = New System.Drawing.Point(761, 26)
        Me.cmdGrowingSeasonSelect.Name = "cmdGrowingSeasonSelect"
        Me.cmdGrowingSeasonSelect.Size = New System.Drawing.Size(48, 23)
        Me.cmdGrowingSeasonSelect.TabIndex = 22
        Me.cmdGrowingSeasonSelect.Text = "Select"
        '
        'txtGrowingSeason
        '
        Me.txtGrowingSeason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGrowingSeason.Location = New System.Drawing.Point(132, 28)
        Me.txtGrowingSeason.Name = "txtGrowingSeason"
        Me.txtGrowingSeason.ReadOnly = True
        Me.txtGrowingSeason.Size = New System.Drawing.Size(623, 20)
        Me.txtGrowingSeason.TabIndex = 21
        '
        'lblGrowingSeason
        '
        Me.lblGrowingSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGrowingSeason.Location = New System.Drawing.Point(3, 28)
        Me.lblGrowingSeason.Name = "lblGrowingSeason"
        Me.lblGrowingSeason.Size = New System.Drawing.Size(128, 20)
        Me.lblGrowingSeason.TabIndex = 20
        Me.lblGrowingSeason.Text = "Growing Season"
        '
        'txtRecommendationName
        '
        Me.txtRecommendationName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRecommendationName.Location = New System.Drawing.Point(132, 0)
        Me.txtRecommendationName.MaxLength = 100
        Me.txtRecommendationName.Name = "txtRecommendationName"
        Me.txtRecommendationName.Size = New System.Drawing.Size(677, 20)
        Me.txtRecommendationName.TabIndex = 19
        '
        'lblRecommendationName
        '
        Me.lblRecommendationName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecommendationName.Location = New System.Drawing.Point(3, 0)
        Me.lblRecommendationName.Name = "lblRecommendationName"
        Me.lblRecommendationName.Size = New System.Drawing.Size(128, 20)
        Me.lblRecommendationName.TabIndex = 18
        Me.lblRecommendationName.Text = "Recommendation Name"
        '
        'frmWizardRecommendationFromRecommendation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(823, 442)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "frmWizardRecommendationFromRecommendation"
        Me.ShowInTaskbar = False
        Me.Text = "New Recommendation from Recommendation Wizard"
        Me.wizard_Main.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        CType(Me.grdRecommendation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wizard_Main As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents grdRecommendation As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdGrowingSeasonSelect As System.Windows.Forms.Button
    Friend WithEvents txtGrowingSeason As System.Windows.Forms.TextBox
    Friend WithEvents lblGrowingSeason As System.Windows.Forms.Label
    Friend WithEvents txtRecommendationName As System.Windows.Forms.TextBox
    Friend WithEvents lblRecommendationName As System.Windows.Forms.Label
End Class
