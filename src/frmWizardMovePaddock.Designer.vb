<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardMovePaddock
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardMovePaddock))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage
        Me.cmdFarmSelect = New System.Windows.Forms.Button
        Me.txtFarm = New System.Windows.Forms.TextBox
        Me.txtPaddock = New System.Windows.Forms.TextBox
        Me.cmdPaddockSelect = New System.Windows.Forms.Button
        Me.cmdFarmAdd = New System.Windows.Forms.Button
        Me.uiFarm = New System.Windows.Forms.Label
        Me.lblPaddock = New System.Windows.Forms.Label
        Me.wizard_Main.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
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
        Me.wizard_Main.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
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
        Me.wizard_Main.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.wizard_Main.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.wizard_Main.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Main.Name = "wizard_Main"
        Me.wizard_Main.Size = New System.Drawing.Size(568, 305)
        Me.wizard_Main.TabIndex = 2
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1})
        '
        'WizardPage1
        '
        Me.WizardPage1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.Controls.Add(Me.cmdFarmSelect)
        Me.WizardPage1.Controls.Add(Me.txtFarm)
        Me.WizardPage1.Controls.Add(Me.txtPaddock)
        Me.WizardPage1.Controls.Add(Me.cmdPaddockSelect)
        Me.WizardPage1.Controls.Add(Me.cmdFarmAdd)
        Me.WizardPage1.Controls.Add(Me.uiFarm)
        Me.WizardPage1.Controls.Add(Me.lblPaddock)
        Me.WizardPage1.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageDescription = "Select the Paddock below, that you wish to combine with."
        Me.WizardPage1.PageTitle = "Welcome to the Paddock Combination Wizard"
        Me.WizardPage1.Size = New System.Drawing.Size(554, 175)
        Me.WizardPage1.TabIndex = 7
        '
        'cmdFarmSelect
        '
        Me.cmdFarmSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFarmSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFarmSelect.Location = New System.Drawing.Point(389, 29)
        Me.cmdFarmSelect.Name = "cmdFarmSelect"
        Me.cmdFarmSelect.Size = New System.Drawing.Size(48, 23)
        Me.cmdFarmSelect.TabIndex = 38
        Me.cmdFarmSelect.Text = "Select"
        '
        'txtFarm
        '
        Me.txtFarm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFarm.Location = New System.Drawing.Point(157, 31)
        Me.txtFarm.Name = "txtFarm"
        Me.txtFarm.ReadOnly = True
        Me.txtFarm.Size = New System.Drawing.Size(228, 20)
        Me.txtFarm.TabIndex = 37
        '
        'txtPaddock
        '
        Me.txtPaddock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPaddock.Location = New System.Drawing.Point(157, 2)
        Me.txtPaddock.Name = "txtPaddock"
        Me.txtPaddock.ReadOnly = True
        Me.txtPaddock.Size = New System.Drawing.Size(228, 20)
        Me.txtPaddock.TabIndex = 36
        '
        'cmdPaddockSelect
        '
        Me.cmdPaddockSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPaddockSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPaddockSelect.Location = New System.Drawing.Point(391, 0)
        Me.cmdPaddockSelect.Name = "cmdPaddockSelect"
        Me.cmdPaddockSelect.Size = New System.Drawing.Size(48, 23)
        Me.cmdPaddockSelect.TabIndex = 35
        Me.cmdPaddockSelect.Text = "Select"
        '
        'cmdFarmAdd
        '
        Me.cmdFarmAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFarmAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFarmAdd.Location = New System.Drawing.Point(443, 29)
        Me.cmdFarmAdd.Name = "cmdFarmAdd"
        Me.cmdFarmAdd.Size = New System.Drawing.Size(56, 23)
        Me.cmdFarmAdd.TabIndex = 34
        Me.cmdFarmAdd.Text = "Add New"
        '
        'uiFarm
        '
        Me.uiFarm.Location = New System.Drawing.Point(13, 34)
        Me.uiFarm.Name = "uiFarm"
        Me.uiFarm.Size = New System.Drawing.Size(136, 23)
        Me.uiFarm.TabIndex = 33
        Me.uiFarm.Text = "Select Farm to Move to:"
        '
        'lblPaddock
        '
        Me.lblPaddock.Location = New System.Drawing.Point(13, 5)
        Me.lblPaddock.Name = "lblPaddock"
        Me.lblPaddock.Size = New System.Drawing.Size(136, 23)
        Me.lblPaddock.TabIndex = 32
        Me.lblPaddock.Text = "Select Paddock to Move:"
        '
        'frmWizardMovePaddock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(568, 305)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "frmWizardMovePaddock"
        Me.ShowInTaskbar = False
        Me.Text = "Move Padock Wizard"
        Me.wizard_Main.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wizard_Main As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents cmdFarmSelect As System.Windows.Forms.Button
    Friend WithEvents txtFarm As System.Windows.Forms.TextBox
    Friend WithEvents txtPaddock As System.Windows.Forms.TextBox
    Friend WithEvents cmdPaddockSelect As System.Windows.Forms.Button
    Friend WithEvents cmdFarmAdd As System.Windows.Forms.Button
    Friend WithEvents uiFarm As System.Windows.Forms.Label
    Friend WithEvents lblPaddock As System.Windows.Forms.Label
End Class
