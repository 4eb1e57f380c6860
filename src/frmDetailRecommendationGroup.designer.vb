<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailRecommendationGroup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtRecommendationGroupName As System.Windows.Forms.TextBox
    Friend WithEvents lblRecommendationGroupName As System.Windows.Forms.Label
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtRecommendationGroupName = New System.Windows.Forms.TextBox
        Me.lblRecommendationGroupName = New System.Windows.Forms.Label
        Me.erpDetail = New System.Windows.Forms.ErrorProvider
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(484, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(484, 12)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        '
        'txtRecommendationGroupName
        '
        Me.txtRecommendationGroupName.Location = New System.Drawing.Point(176, 16)
        Me.txtRecommendationGroupName.Name = "txtRecommendationGroupName"
        Me.txtRecommendationGroupName.Size = New System.Drawing.Size(296, 20)
        Me.txtRecommendationGroupName.TabIndex = 4
        Me.txtRecommendationGroupName.Text = ""
        '
        'lblRecommendationGroupName
        '
        Me.lblRecommendationGroupName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecommendationGroupName.Location = New System.Drawing.Point(8, 16)
        Me.lblRecommendationGroupName.Name = "lblRecommendationGroupName"
        Me.lblRecommendationGroupName.Size = New System.Drawing.Size(160, 24)
        Me.lblRecommendationGroupName.TabIndex = 5
        Me.lblRecommendationGroupName.Text = "RecommendationGroup Name"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        Me.erpDetail.DataMember = ""
        '
        'frmDetailRecommendationGroup
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(572, 90)
        Me.Controls.Add(Me.lblRecommendationGroupName)
        Me.Controls.Add(Me.txtRecommendationGroupName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDetailRecommendationGroup"
        Me.ShowInTaskbar = False
        Me.Text = "RecommendationGroup detail"
        Me.ResumeLayout(False)

    End Sub

End Class
