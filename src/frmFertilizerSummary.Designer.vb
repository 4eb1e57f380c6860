<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFertilizerSummary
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.text_Farm = New System.Windows.Forms.TextBox
        Me.label_Farm = New System.Windows.Forms.Label
        Me.text_Organisation = New System.Windows.Forms.TextBox
        Me.label_Organisation = New System.Windows.Forms.Label
        Me.button_FarmSelect = New System.Windows.Forms.Button
        Me.text_GrowingSeason = New System.Windows.Forms.TextBox
        Me.label_GrowingSeason = New System.Windows.Forms.Label
        Me.button_SeasonYearSelection = New System.Windows.Forms.Button
        Me.button_Cancel = New System.Windows.Forms.Button
        Me.button_Ok = New System.Windows.Forms.Button
        Me.group_Selections = New System.Windows.Forms.GroupBox
        Me.error_Detail = New System.Windows.Forms.ErrorProvider
        Me.group_Selections.SuspendLayout()
        Me.SuspendLayout()
        '
        'text_Farm
        '
        Me.text_Farm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Farm.Location = New System.Drawing.Point(96, 44)
        Me.text_Farm.Name = "text_Farm"
        Me.text_Farm.ReadOnly = True
        Me.text_Farm.Size = New System.Drawing.Size(440, 20)
        Me.text_Farm.TabIndex = 22
        Me.text_Farm.Text = ""
        '
        'label_Farm
        '
        Me.label_Farm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Farm.Location = New System.Drawing.Point(8, 44)
        Me.label_Farm.Name = "label_Farm"
        Me.label_Farm.Size = New System.Drawing.Size(88, 20)
        Me.label_Farm.TabIndex = 21
        Me.label_Farm.Text = "Farm"
        '
        'text_Organisation
        '
        Me.text_Organisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Organisation.Location = New System.Drawing.Point(96, 20)
        Me.text_Organisation.Name = "text_Organisation"
        Me.text_Organisation.ReadOnly = True
        Me.text_Organisation.Size = New System.Drawing.Size(440, 20)
        Me.text_Organisation.TabIndex = 20
        Me.text_Organisation.Text = ""
        '
        'label_Organisation
        '
        Me.label_Organisation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Organisation.Location = New System.Drawing.Point(8, 24)
        Me.label_Organisation.Name = "label_Organisation"
        Me.label_Organisation.Size = New System.Drawing.Size(88, 20)
        Me.label_Organisation.TabIndex = 19
        Me.label_Organisation.Text = "Trading Name"
        '
        'button_FarmSelect
        '
        Me.button_FarmSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_FarmSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_FarmSelect.Location = New System.Drawing.Point(544, 20)
        Me.button_FarmSelect.Name = "button_FarmSelect"
        Me.button_FarmSelect.TabIndex = 23
        Me.button_FarmSelect.Text = "Select"
        '
        'text_GrowingSeason
        '
        Me.text_GrowingSeason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_GrowingSeason.Location = New System.Drawing.Point(96, 68)
        Me.text_GrowingSeason.Name = "text_GrowingSeason"
        Me.text_GrowingSeason.ReadOnly = True
        Me.text_GrowingSeason.Size = New System.Drawing.Size(440, 20)
        Me.text_GrowingSeason.TabIndex = 25
        Me.text_GrowingSeason.Text = ""
        '
        'label_GrowingSeason
        '
        Me.label_GrowingSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrowingSeason.Location = New System.Drawing.Point(8, 68)
        Me.label_GrowingSeason.Name = "label_GrowingSeason"
        Me.label_GrowingSeason.Size = New System.Drawing.Size(88, 20)
        Me.label_GrowingSeason.TabIndex = 24
        Me.label_GrowingSeason.Text = "Growing Season"
        '
        'button_SeasonYearSelection
        '
        Me.button_SeasonYearSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_SeasonYearSelection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_SeasonYearSelection.Location = New System.Drawing.Point(544, 68)
        Me.button_SeasonYearSelection.Name = "button_SeasonYearSelection"
        Me.button_SeasonYearSelection.TabIndex = 26
        Me.button_SeasonYearSelection.Text = "Select"
        '
        'button_Cancel
        '
        Me.button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Cancel.Location = New System.Drawing.Point(648, 44)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.TabIndex = 28
        Me.button_Cancel.Text = "&Cancel"
        '
        'button_Ok
        '
        Me.button_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Ok.Location = New System.Drawing.Point(648, 12)
        Me.button_Ok.Name = "button_Ok"
        Me.button_Ok.TabIndex = 27
        Me.button_Ok.Text = "&OK"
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
        Me.group_Selections.Size = New System.Drawing.Size(632, 104)
        Me.group_Selections.TabIndex = 29
        Me.group_Selections.TabStop = False
        Me.group_Selections.Text = "Fertilizer Summary Selections"
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'frmFertilizerSummary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(732, 122)
        Me.Controls.Add(Me.group_Selections)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_Ok)
        Me.Name = "frmFertilizerSummary"
        Me.Text = "Fertilizer Summary Report Parameters"
        Me.group_Selections.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents text_Farm As System.Windows.Forms.TextBox
    Friend WithEvents label_Farm As System.Windows.Forms.Label
    Friend WithEvents text_Organisation As System.Windows.Forms.TextBox
    Friend WithEvents label_Organisation As System.Windows.Forms.Label
    Friend WithEvents text_GrowingSeason As System.Windows.Forms.TextBox
    Friend WithEvents label_GrowingSeason As System.Windows.Forms.Label
    Friend WithEvents button_SeasonYearSelection As System.Windows.Forms.Button
    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents button_Ok As System.Windows.Forms.Button
    Friend WithEvents group_Selections As System.Windows.Forms.GroupBox
    Friend WithEvents button_FarmSelect As System.Windows.Forms.Button
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
End Class
