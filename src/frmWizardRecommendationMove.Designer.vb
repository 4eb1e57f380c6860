<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardRecommendationMove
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardRecommendationMove))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage
        Me.button_PaddockSelect = New System.Windows.Forms.Button
        Me.text_Paddock = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage
        Me.flex_ManagementZones = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage
        Me.flex_PaddockSections = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.error_MoveRecommendation = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.wizard_Main.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        CType(Me.flex_ManagementZones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage3.SuspendLayout()
        CType(Me.flex_PaddockSections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.error_MoveRecommendation, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.wizard_Main.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.wizard_Main.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderTopWidth = 1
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
        Me.wizard_Main.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.wizard_Main.HeaderStyle.BorderBottomWidth = 1
        Me.wizard_Main.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.HeaderStyle.BorderLeftWidth = 1
        Me.wizard_Main.HeaderStyle.BorderRightWidth = 1
        Me.wizard_Main.HeaderStyle.BorderTopWidth = 1
        Me.wizard_Main.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.wizard_Main.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.wizard_Main.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Main.Name = "wizard_Main"
        Me.wizard_Main.Size = New System.Drawing.Size(694, 434)
        Me.wizard_Main.TabIndex = 1
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage2, Me.WizardPage3})
        '
        'WizardPage1
        '
        Me.WizardPage1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.Controls.Add(Me.button_PaddockSelect)
        Me.WizardPage1.Controls.Add(Me.text_Paddock)
        Me.WizardPage1.Controls.Add(Me.Label1)
        Me.WizardPage1.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageDescription = "Please Select the Paddock to move the selected Recommendations and Lab Tests to"
        Me.WizardPage1.PageTitle = "Welcome to the Recommendation and Lab Test Cleansing Wizard"
        Me.WizardPage1.Size = New System.Drawing.Size(680, 304)
        Me.WizardPage1.TabIndex = 7
        '
        'button_PaddockSelect
        '
        Me.button_PaddockSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_PaddockSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_PaddockSelect.Location = New System.Drawing.Point(608, 1)
        Me.button_PaddockSelect.Name = "button_PaddockSelect"
        Me.button_PaddockSelect.Size = New System.Drawing.Size(72, 23)
        Me.button_PaddockSelect.TabIndex = 5
        Me.button_PaddockSelect.Text = "Select"
        '
        'text_Paddock
        '
        Me.text_Paddock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Paddock.Location = New System.Drawing.Point(70, 3)
        Me.text_Paddock.Name = "text_Paddock"
        Me.text_Paddock.ReadOnly = True
        Me.text_Paddock.Size = New System.Drawing.Size(532, 20)
        Me.text_Paddock.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Paddock"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WizardPage2
        '
        Me.WizardPage2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage2.AntiAlias = False
        Me.WizardPage2.Controls.Add(Me.flex_ManagementZones)
        Me.WizardPage2.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.PageDescription = "Please map the Original Management Zones to existing or new Management Zones for " & _
            "the selected Paddock"
        Me.WizardPage2.PageTitle = "Welcome to the Recommendation and Lab Test Cleansing Wizard"
        Me.WizardPage2.Size = New System.Drawing.Size(680, 304)
        Me.WizardPage2.TabIndex = 8
        '
        'flex_ManagementZones
        '
        Me.flex_ManagementZones.ColumnInfo = resources.GetString("flex_ManagementZones.ColumnInfo")
        Me.flex_ManagementZones.Location = New System.Drawing.Point(5, 0)
        Me.flex_ManagementZones.Name = "flex_ManagementZones"
        '
        'flex_ManagementZones
        '
        Me.flex_ManagementZones.Rows.Count = 1
        Me.flex_ManagementZones.Rows.DefaultSize = 20
        Me.flex_ManagementZones.Size = New System.Drawing.Size(778, 301)
        Me.flex_ManagementZones.StyleInfo = resources.GetString("flex_ManagementZones.StyleInfo")
        Me.flex_ManagementZones.TabIndex = 1
        '
        'WizardPage3
        '
        Me.WizardPage3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.Controls.Add(Me.flex_PaddockSections)
        Me.WizardPage3.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.PageDescription = "Please map the Original Paddock Sections to existing or new Paddock Sections for " & _
            "the Selected Managment Zones"
        Me.WizardPage3.PageTitle = "Welcome to the Recommendation and Lab Test Cleansing Wizard"
        Me.WizardPage3.Size = New System.Drawing.Size(680, 304)
        Me.WizardPage3.TabIndex = 9
        '
        'flex_PaddockSections
        '
        Me.flex_PaddockSections.ColumnInfo = resources.GetString("flex_PaddockSections.ColumnInfo")
        Me.flex_PaddockSections.Location = New System.Drawing.Point(5, 0)
        Me.flex_PaddockSections.Name = "flex_PaddockSections"
        '
        'flex_PaddockSections
        '
        Me.flex_PaddockSections.Rows.Count = 1
        Me.flex_PaddockSections.Rows.DefaultSize = 20
        Me.flex_PaddockSections.Size = New System.Drawing.Size(848, 304)
        Me.flex_PaddockSections.StyleInfo = resources.GetString("flex_PaddockSections.StyleInfo")
        Me.flex_PaddockSections.TabIndex = 2
        '
        'error_MoveRecommendation
        '
        Me.error_MoveRecommendation.ContainerControl = Me
        '
        'frmWizardRecommendationMove
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 434)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "frmWizardRecommendationMove"
        Me.ShowInTaskbar = False
        Me.Text = "Cleansing Wizard"
        Me.wizard_Main.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        Me.WizardPage2.ResumeLayout(False)
        CType(Me.flex_ManagementZones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage3.ResumeLayout(False)
        CType(Me.flex_PaddockSections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.error_MoveRecommendation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wizard_Main As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents button_PaddockSelect As System.Windows.Forms.Button
    Friend WithEvents text_Paddock As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents flex_ManagementZones As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents flex_PaddockSections As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents error_MoveRecommendation As System.Windows.Forms.ErrorProvider
End Class
