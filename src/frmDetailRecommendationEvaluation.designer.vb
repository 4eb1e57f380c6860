<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailRecommendationEvaluation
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
    Friend WithEvents cboScenario As System.Windows.Forms.ComboBox
    Friend WithEvents lblScenario As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCropVariety As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCropOther As System.Windows.Forms.TextBox
    Friend WithEvents cboCrop As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboScenario = New System.Windows.Forms.ComboBox
        Me.lblScenario = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCropVariety = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCropOther = New System.Windows.Forms.TextBox
        Me.cboCrop = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblDefaultTargetYield = New System.Windows.Forms.Label
        Me.txtTargetYield = New System.Windows.Forms.TextBox
        Me.txtCrop = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cboScenario
        '
        Me.cboScenario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScenario.Location = New System.Drawing.Point(504, 96)
        Me.cboScenario.Name = "cboScenario"
        Me.cboScenario.Size = New System.Drawing.Size(52, 21)
        Me.cboScenario.TabIndex = 12
        '
        'lblScenario
        '
        Me.lblScenario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblScenario.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblScenario.Location = New System.Drawing.Point(504, 72)
        Me.lblScenario.Name = "lblScenario"
        Me.lblScenario.Size = New System.Drawing.Size(52, 20)
        Me.lblScenario.TabIndex = 11
        Me.lblScenario.Text = "Scenario"
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(4, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 24)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Crop Variety"
        '
        'txtCropVariety
        '
        Me.txtCropVariety.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCropVariety.Location = New System.Drawing.Point(132, 56)
        Me.txtCropVariety.MaxLength = 50
        Me.txtCropVariety.Name = "txtCropVariety"
        Me.txtCropVariety.Size = New System.Drawing.Size(352, 20)
        Me.txtCropVariety.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(4, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 24)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Crop Other"
        '
        'txtCropOther
        '
        Me.txtCropOther.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCropOther.Location = New System.Drawing.Point(132, 32)
        Me.txtCropOther.MaxLength = 50
        Me.txtCropOther.Name = "txtCropOther"
        Me.txtCropOther.Size = New System.Drawing.Size(352, 20)
        Me.txtCropOther.TabIndex = 4
        '
        'cboCrop
        '
        Me.cboCrop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCrop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCrop.Location = New System.Drawing.Point(132, 8)
        Me.cboCrop.Name = "cboCrop"
        Me.cboCrop.Size = New System.Drawing.Size(352, 21)
        Me.cboCrop.TabIndex = 1
        Me.cboCrop.Visible = False
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(4, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 24)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Crop"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(496, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(496, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "&OK"
        '
        'lblDefaultTargetYield
        '
        Me.lblDefaultTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefaultTargetYield.Location = New System.Drawing.Point(4, 84)
        Me.lblDefaultTargetYield.Name = "lblDefaultTargetYield"
        Me.lblDefaultTargetYield.Size = New System.Drawing.Size(128, 16)
        Me.lblDefaultTargetYield.TabIndex = 7
        Me.lblDefaultTargetYield.Text = "Target Yield"
        '
        'txtTargetYield
        '
        Me.txtTargetYield.Location = New System.Drawing.Point(132, 80)
        Me.txtTargetYield.Name = "txtTargetYield"
        Me.txtTargetYield.Size = New System.Drawing.Size(72, 20)
        Me.txtTargetYield.TabIndex = 8
        '
        'txtCrop
        '
        Me.txtCrop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCrop.Location = New System.Drawing.Point(140, 0)
        Me.txtCrop.MaxLength = 50
        Me.txtCrop.Name = "txtCrop"
        Me.txtCrop.ReadOnly = True
        Me.txtCrop.Size = New System.Drawing.Size(352, 20)
        Me.txtCrop.TabIndex = 2
        Me.txtCrop.Visible = False
        '
        'frmDetailRecommendationEvaluation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 126)
        Me.Controls.Add(Me.lblDefaultTargetYield)
        Me.Controls.Add(Me.txtTargetYield)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtCropVariety)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCropOther)
        Me.Controls.Add(Me.cboCrop)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cboScenario)
        Me.Controls.Add(Me.lblScenario)
        Me.Controls.Add(Me.txtCrop)
        Me.Name = "frmDetailRecommendationEvaluation"
        Me.ShowInTaskbar = False
        Me.Text = "Recommendation Evaluation Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblDefaultTargetYield As System.Windows.Forms.Label
    Friend WithEvents txtCrop As System.Windows.Forms.TextBox
    Friend WithEvents txtTargetYield As System.Windows.Forms.TextBox
End Class
