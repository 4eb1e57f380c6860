Partial Class frmDetailEvaluationModelParameter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEvaluationModelParameterName As System.Windows.Forms.TextBox
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents ctlDetailEvaluationModelParameter As SoilMate.ctlDetailEvaluationModelParameter
    Friend WithEvents group_Parameters As System.Windows.Forms.GroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEvaluationModelParameterName = New System.Windows.Forms.TextBox()
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ctlDetailEvaluationModelParameter = New SoilMate.ctlDetailEvaluationModelParameter()
        Me.group_Parameters = New System.Windows.Forms.GroupBox()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_Parameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(602, 48)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(602, 16)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "&OK"
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(12, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 24)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Parameter Name"
        '
        'txtEvaluationModelParameterName
        '
        Me.txtEvaluationModelParameterName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEvaluationModelParameterName.Location = New System.Drawing.Point(100, 16)
        Me.txtEvaluationModelParameterName.Name = "txtEvaluationModelParameterName"
        Me.txtEvaluationModelParameterName.Size = New System.Drawing.Size(489, 20)
        Me.txtEvaluationModelParameterName.TabIndex = 1
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        Me.erpDetail.DataMember = ""
        '
        'ctlDetailEvaluationModelParameter
        '
        Me.ctlDetailEvaluationModelParameter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlDetailEvaluationModelParameter.Location = New System.Drawing.Point(8, 14)
        Me.ctlDetailEvaluationModelParameter.Name = "ctlDetailEvaluationModelParameter"
        Me.ctlDetailEvaluationModelParameter.Size = New System.Drawing.Size(563, 192)
        Me.ctlDetailEvaluationModelParameter.TabIndex = 2
        '
        'group_Parameters
        '
        Me.group_Parameters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Parameters.Controls.Add(Me.ctlDetailEvaluationModelParameter)
        Me.group_Parameters.Location = New System.Drawing.Point(12, 42)
        Me.group_Parameters.Name = "group_Parameters"
        Me.group_Parameters.Size = New System.Drawing.Size(577, 205)
        Me.group_Parameters.TabIndex = 5
        Me.group_Parameters.TabStop = False
        Me.group_Parameters.Text = "Parameters"
        '
        'frmDetailEvaluationModelParameter
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(686, 255)
        Me.Controls.Add(Me.group_Parameters)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtEvaluationModelParameterName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDetailEvaluationModelParameter"
        Me.Text = "Evaluation Model Parameter detail"
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_Parameters.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
