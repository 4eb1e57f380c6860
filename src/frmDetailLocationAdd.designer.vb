<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailLocationAdd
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
    Friend WithEvents text_Paddock As System.Windows.Forms.TextBox
    Friend WithEvents label_Paddock As System.Windows.Forms.Label
    Friend WithEvents text_Farm As System.Windows.Forms.TextBox
    Friend WithEvents label_Farm As System.Windows.Forms.Label
    Friend WithEvents text_Organisation As System.Windows.Forms.TextBox
    Friend WithEvents label_Organisation As System.Windows.Forms.Label
    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents button_Ok As System.Windows.Forms.Button
    Friend WithEvents button_OrganisationSelection As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_FarmSelect As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_PaddockSelect As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_Clear As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetailLocationAdd))
        Me.text_Paddock = New System.Windows.Forms.TextBox
        Me.label_Paddock = New System.Windows.Forms.Label
        Me.text_Farm = New System.Windows.Forms.TextBox
        Me.label_Farm = New System.Windows.Forms.Label
        Me.text_Organisation = New System.Windows.Forms.TextBox
        Me.label_Organisation = New System.Windows.Forms.Label
        Me.button_Cancel = New System.Windows.Forms.Button
        Me.button_Ok = New System.Windows.Forms.Button
        Me.button_Clear = New System.Windows.Forms.Button
        Me.button_OrganisationSelection = New DevComponents.DotNetBar.ButtonX
        Me.button_FarmSelect = New DevComponents.DotNetBar.ButtonX
        Me.button_PaddockSelect = New DevComponents.DotNetBar.ButtonX
        Me.SuspendLayout()
        '
        'text_Paddock
        '
        Me.text_Paddock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Paddock.Location = New System.Drawing.Point(100, 60)
        Me.text_Paddock.Name = "text_Paddock"
        Me.text_Paddock.Size = New System.Drawing.Size(356, 20)
        Me.text_Paddock.TabIndex = 5
        '
        'label_Paddock
        '
        Me.label_Paddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Paddock.Location = New System.Drawing.Point(12, 60)
        Me.label_Paddock.Name = "label_Paddock"
        Me.label_Paddock.Size = New System.Drawing.Size(88, 20)
        Me.label_Paddock.TabIndex = 4
        Me.label_Paddock.Text = "Paddock"
        '
        'text_Farm
        '
        Me.text_Farm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Farm.Location = New System.Drawing.Point(100, 36)
        Me.text_Farm.Name = "text_Farm"
        Me.text_Farm.Size = New System.Drawing.Size(356, 20)
        Me.text_Farm.TabIndex = 3
        '
        'label_Farm
        '
        Me.label_Farm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Farm.Location = New System.Drawing.Point(12, 36)
        Me.label_Farm.Name = "label_Farm"
        Me.label_Farm.Size = New System.Drawing.Size(88, 20)
        Me.label_Farm.TabIndex = 2
        Me.label_Farm.Text = "Farm"
        '
        'text_Organisation
        '
        Me.text_Organisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Organisation.Location = New System.Drawing.Point(100, 12)
        Me.text_Organisation.Name = "text_Organisation"
        Me.text_Organisation.Size = New System.Drawing.Size(356, 20)
        Me.text_Organisation.TabIndex = 1
        '
        'label_Organisation
        '
        Me.label_Organisation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Organisation.Location = New System.Drawing.Point(12, 12)
        Me.label_Organisation.Name = "label_Organisation"
        Me.label_Organisation.Size = New System.Drawing.Size(88, 20)
        Me.label_Organisation.TabIndex = 0
        Me.label_Organisation.Text = "Trading Name"
        '
        'button_Cancel
        '
        Me.button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Cancel.Location = New System.Drawing.Point(496, 44)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 7
        Me.button_Cancel.Text = "&Cancel"
        '
        'button_Ok
        '
        Me.button_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Ok.Location = New System.Drawing.Point(496, 12)
        Me.button_Ok.Name = "button_Ok"
        Me.button_Ok.Size = New System.Drawing.Size(75, 23)
        Me.button_Ok.TabIndex = 6
        Me.button_Ok.Text = "&OK"
        '
        'button_Clear
        '
        Me.button_Clear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Clear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Clear.Location = New System.Drawing.Point(404, 92)
        Me.button_Clear.Name = "button_Clear"
        Me.button_Clear.Size = New System.Drawing.Size(75, 23)
        Me.button_Clear.TabIndex = 14
        Me.button_Clear.Text = "Clear"
        '
        'button_OrganisationSelection
        '
        Me.button_OrganisationSelection.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_OrganisationSelection.AutoSize = True
        Me.button_OrganisationSelection.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_OrganisationSelection.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.button_OrganisationSelection.Image = CType(resources.GetObject("button_OrganisationSelection.Image"), System.Drawing.Image)
        Me.button_OrganisationSelection.Location = New System.Drawing.Point(459, 10)
        Me.button_OrganisationSelection.Name = "button_OrganisationSelection"
        Me.button_OrganisationSelection.Size = New System.Drawing.Size(25, 22)
        Me.button_OrganisationSelection.TabIndex = 15
        '
        'button_FarmSelect
        '
        Me.button_FarmSelect.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_FarmSelect.AutoSize = True
        Me.button_FarmSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_FarmSelect.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.button_FarmSelect.Image = CType(resources.GetObject("button_FarmSelect.Image"), System.Drawing.Image)
        Me.button_FarmSelect.Location = New System.Drawing.Point(459, 34)
        Me.button_FarmSelect.Name = "button_FarmSelect"
        Me.button_FarmSelect.Size = New System.Drawing.Size(25, 22)
        Me.button_FarmSelect.TabIndex = 16
        '
        'button_PaddockSelect
        '
        Me.button_PaddockSelect.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_PaddockSelect.AutoSize = True
        Me.button_PaddockSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_PaddockSelect.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.button_PaddockSelect.Image = CType(resources.GetObject("button_PaddockSelect.Image"), System.Drawing.Image)
        Me.button_PaddockSelect.Location = New System.Drawing.Point(459, 58)
        Me.button_PaddockSelect.Name = "button_PaddockSelect"
        Me.button_PaddockSelect.Size = New System.Drawing.Size(25, 22)
        Me.button_PaddockSelect.TabIndex = 17
        '
        'frmDetailLocationAdd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(580, 122)
        Me.Controls.Add(Me.button_PaddockSelect)
        Me.Controls.Add(Me.button_FarmSelect)
        Me.Controls.Add(Me.button_OrganisationSelection)
        Me.Controls.Add(Me.button_Clear)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_Ok)
        Me.Controls.Add(Me.label_Farm)
        Me.Controls.Add(Me.text_Paddock)
        Me.Controls.Add(Me.text_Organisation)
        Me.Controls.Add(Me.text_Farm)
        Me.Controls.Add(Me.label_Organisation)
        Me.Controls.Add(Me.label_Paddock)
        Me.Name = "frmDetailLocationAdd"
        Me.ShowInTaskbar = False
        Me.Text = "Location Add"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
