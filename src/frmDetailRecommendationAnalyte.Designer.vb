<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailRecommendationAnalyte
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtActualAnalyteStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtActualApplyAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtAdjustedApplyAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtAdjustedAnalyteStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtActualAnalyteStatusDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtAdjustedAnalyteStatusDesc As System.Windows.Forms.TextBox
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtActualAnalyteStatus = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtActualApplyAmount = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAdjustedApplyAmount = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAdjustedAnalyteStatus = New System.Windows.Forms.TextBox
        Me.txtActualAnalyteStatusDesc = New System.Windows.Forms.TextBox
        Me.txtAdjustedAnalyteStatusDesc = New System.Windows.Forms.TextBox
        Me.erpDetail = New System.Windows.Forms.ErrorProvider
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(4, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Adjusted Status"
        '
        'txtActualAnalyteStatus
        '
        Me.txtActualAnalyteStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtActualAnalyteStatus.Location = New System.Drawing.Point(132, 8)
        Me.txtActualAnalyteStatus.MaxLength = 50
        Me.txtActualAnalyteStatus.Name = "txtActualAnalyteStatus"
        Me.txtActualAnalyteStatus.ReadOnly = True
        Me.txtActualAnalyteStatus.Size = New System.Drawing.Size(76, 20)
        Me.txtActualAnalyteStatus.TabIndex = 0
        Me.txtActualAnalyteStatus.TabStop = False
        Me.txtActualAnalyteStatus.Text = ""
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(4, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 24)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Actual Status"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(496, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(496, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&OK"
        '
        'txtActualApplyAmount
        '
        Me.txtActualApplyAmount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtActualApplyAmount.Location = New System.Drawing.Point(132, 56)
        Me.txtActualApplyAmount.MaxLength = 50
        Me.txtActualApplyAmount.Name = "txtActualApplyAmount"
        Me.txtActualApplyAmount.ReadOnly = True
        Me.txtActualApplyAmount.Size = New System.Drawing.Size(76, 20)
        Me.txtActualApplyAmount.TabIndex = 5
        Me.txtActualApplyAmount.TabStop = False
        Me.txtActualApplyAmount.Text = ""
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(4, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 24)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Actual Rate"
        '
        'txtAdjustedApplyAmount
        '
        Me.txtAdjustedApplyAmount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdjustedApplyAmount.Location = New System.Drawing.Point(132, 80)
        Me.txtAdjustedApplyAmount.MaxLength = 50
        Me.txtAdjustedApplyAmount.Name = "txtAdjustedApplyAmount"
        Me.txtAdjustedApplyAmount.Size = New System.Drawing.Size(76, 20)
        Me.txtAdjustedApplyAmount.TabIndex = 7
        Me.txtAdjustedApplyAmount.Text = ""
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(4, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 24)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Adjusted Rate"
        '
        'txtAdjustedAnalyteStatus
        '
        Me.txtAdjustedAnalyteStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdjustedAnalyteStatus.Location = New System.Drawing.Point(132, 32)
        Me.txtAdjustedAnalyteStatus.MaxLength = 50
        Me.txtAdjustedAnalyteStatus.Name = "txtAdjustedAnalyteStatus"
        Me.txtAdjustedAnalyteStatus.Size = New System.Drawing.Size(76, 20)
        Me.txtAdjustedAnalyteStatus.TabIndex = 10
        Me.txtAdjustedAnalyteStatus.TabStop = False
        Me.txtAdjustedAnalyteStatus.Text = ""
        '
        'txtActualAnalyteStatusDesc
        '
        Me.txtActualAnalyteStatusDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtActualAnalyteStatusDesc.Location = New System.Drawing.Point(216, 8)
        Me.txtActualAnalyteStatusDesc.MaxLength = 50
        Me.txtActualAnalyteStatusDesc.Name = "txtActualAnalyteStatusDesc"
        Me.txtActualAnalyteStatusDesc.ReadOnly = True
        Me.txtActualAnalyteStatusDesc.Size = New System.Drawing.Size(272, 20)
        Me.txtActualAnalyteStatusDesc.TabIndex = 11
        Me.txtActualAnalyteStatusDesc.TabStop = False
        Me.txtActualAnalyteStatusDesc.Text = ""
        '
        'txtAdjustedAnalyteStatusDesc
        '
        Me.txtAdjustedAnalyteStatusDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdjustedAnalyteStatusDesc.Location = New System.Drawing.Point(216, 32)
        Me.txtAdjustedAnalyteStatusDesc.MaxLength = 50
        Me.txtAdjustedAnalyteStatusDesc.Name = "txtAdjustedAnalyteStatusDesc"
        Me.txtAdjustedAnalyteStatusDesc.ReadOnly = True
        Me.txtAdjustedAnalyteStatusDesc.Size = New System.Drawing.Size(272, 20)
        Me.txtAdjustedAnalyteStatusDesc.TabIndex = 12
        Me.txtAdjustedAnalyteStatusDesc.TabStop = False
        Me.txtAdjustedAnalyteStatusDesc.Text = ""
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        Me.erpDetail.DataMember = ""
        '
        'frmDetailRecommendationAnalyte
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 106)
        Me.Controls.Add(Me.txtAdjustedAnalyteStatusDesc)
        Me.Controls.Add(Me.txtActualAnalyteStatusDesc)
        Me.Controls.Add(Me.txtAdjustedAnalyteStatus)
        Me.Controls.Add(Me.txtAdjustedApplyAmount)
        Me.Controls.Add(Me.txtActualApplyAmount)
        Me.Controls.Add(Me.txtActualAnalyteStatus)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDetailRecommendationAnalyte"
        Me.ShowInTaskbar = False
        Me.Text = "Evaluation Analyte Details"
        Me.ResumeLayout(False)

    End Sub

End Class
