<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardSplitPaddock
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardSplitPaddock))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage
        Me.list_Paddock = New System.Windows.Forms.ListView
        Me.column_Name = New System.Windows.Forms.ColumnHeader
        Me.lblPaddock = New System.Windows.Forms.Label
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage
        Me.cmdFarmSelect = New System.Windows.Forms.Button
        Me.text_Farm = New System.Windows.Forms.TextBox
        Me.cmdFarmAdd = New System.Windows.Forms.Button
        Me.lblFarm = New System.Windows.Forms.Label
        Me.error_MovePaddock = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.wizard_Main.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        CType(Me.error_MovePaddock, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.wizard_Main.Size = New System.Drawing.Size(563, 408)
        Me.wizard_Main.TabIndex = 1
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage2})
        '
        'WizardPage1
        '
        Me.WizardPage1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.Controls.Add(Me.list_Paddock)
        Me.WizardPage1.Controls.Add(Me.lblPaddock)
        Me.WizardPage1.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageDescription = "Select Paddock(s) to Move or Split"
        Me.WizardPage1.PageTitle = "Welcome to Move or Split Paddock(s) Wizard "
        Me.WizardPage1.Size = New System.Drawing.Size(549, 278)
        Me.WizardPage1.TabIndex = 7
        '
        'list_Paddock
        '
        Me.list_Paddock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.list_Paddock.CheckBoxes = True
        Me.list_Paddock.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.column_Name})
        Me.list_Paddock.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.list_Paddock.Location = New System.Drawing.Point(72, 0)
        Me.list_Paddock.Name = "list_Paddock"
        Me.list_Paddock.Size = New System.Drawing.Size(421, 275)
        Me.list_Paddock.TabIndex = 41
        Me.list_Paddock.UseCompatibleStateImageBehavior = False
        Me.list_Paddock.View = System.Windows.Forms.View.Details
        '
        'column_Name
        '
        Me.column_Name.Text = "Name"
        Me.column_Name.Width = 396
        '
        'lblPaddock
        '
        Me.lblPaddock.Location = New System.Drawing.Point(5, 0)
        Me.lblPaddock.Name = "lblPaddock"
        Me.lblPaddock.Size = New System.Drawing.Size(64, 23)
        Me.lblPaddock.TabIndex = 40
        Me.lblPaddock.Text = "Paddocks"
        '
        'WizardPage2
        '
        Me.WizardPage2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage2.AntiAlias = False
        Me.WizardPage2.Controls.Add(Me.cmdFarmSelect)
        Me.WizardPage2.Controls.Add(Me.text_Farm)
        Me.WizardPage2.Controls.Add(Me.cmdFarmAdd)
        Me.WizardPage2.Controls.Add(Me.lblFarm)
        Me.WizardPage2.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.PageDescription = "Select Farm to Move or Split Paddocks to"
        Me.WizardPage2.PageTitle = "Welcome to Move or Split Paddock(s) Wizard "
        Me.WizardPage2.Size = New System.Drawing.Size(549, 278)
        Me.WizardPage2.TabIndex = 8
        '
        'cmdFarmSelect
        '
        Me.cmdFarmSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFarmSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFarmSelect.Location = New System.Drawing.Point(408, 2)
        Me.cmdFarmSelect.Name = "cmdFarmSelect"
        Me.cmdFarmSelect.Size = New System.Drawing.Size(64, 23)
        Me.cmdFarmSelect.TabIndex = 42
        Me.cmdFarmSelect.Text = "Select"
        '
        'text_Farm
        '
        Me.text_Farm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Farm.Location = New System.Drawing.Point(57, 3)
        Me.text_Farm.Name = "text_Farm"
        Me.text_Farm.ReadOnly = True
        Me.text_Farm.Size = New System.Drawing.Size(345, 20)
        Me.text_Farm.TabIndex = 41
        '
        'cmdFarmAdd
        '
        Me.cmdFarmAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFarmAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFarmAdd.Location = New System.Drawing.Point(478, 2)
        Me.cmdFarmAdd.Name = "cmdFarmAdd"
        Me.cmdFarmAdd.Size = New System.Drawing.Size(64, 23)
        Me.cmdFarmAdd.TabIndex = 40
        Me.cmdFarmAdd.Text = "Add New"
        '
        'lblFarm
        '
        Me.lblFarm.Location = New System.Drawing.Point(14, 2)
        Me.lblFarm.Name = "lblFarm"
        Me.lblFarm.Size = New System.Drawing.Size(42, 23)
        Me.lblFarm.TabIndex = 39
        Me.lblFarm.Text = "Farm :"
        Me.lblFarm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'error_MovePaddock
        '
        Me.error_MovePaddock.ContainerControl = Me
        '
        'frmWizardSplitPaddock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 408)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "frmWizardSplitPaddock"
        Me.ShowInTaskbar = False
        Me.Text = "Move or Split Paddock(s)"
        Me.wizard_Main.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage2.ResumeLayout(False)
        Me.WizardPage2.PerformLayout()
        CType(Me.error_MovePaddock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wizard_Main As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents list_Paddock As System.Windows.Forms.ListView
    Friend WithEvents column_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblPaddock As System.Windows.Forms.Label
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents cmdFarmSelect As System.Windows.Forms.Button
    Friend WithEvents text_Farm As System.Windows.Forms.TextBox
    Friend WithEvents cmdFarmAdd As System.Windows.Forms.Button
    Friend WithEvents lblFarm As System.Windows.Forms.Label
    Friend WithEvents error_MovePaddock As System.Windows.Forms.ErrorProvider
End Class
