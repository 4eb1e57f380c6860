Partial Class frmDetailPaddockPlan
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
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents rtbComment As SoilMate.ctlDetailText
    Friend WithEvents lblPaddockPlanName As System.Windows.Forms.Label
    Friend WithEvents txtPaddockName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGrowingSeasonName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.erpDetail = New System.Windows.Forms.ErrorProvider
        Me.lblPaddockPlanName = New System.Windows.Forms.Label
        Me.txtPaddockName = New System.Windows.Forms.TextBox
        Me.rtbComment = New SoilMate.ctlDetailText
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGrowingSeasonName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(504, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(504, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'lblPaddockPlanName
        '
        Me.lblPaddockPlanName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaddockPlanName.Location = New System.Drawing.Point(8, 8)
        Me.lblPaddockPlanName.Name = "lblPaddockPlanName"
        Me.lblPaddockPlanName.Size = New System.Drawing.Size(132, 24)
        Me.lblPaddockPlanName.TabIndex = 0
        Me.lblPaddockPlanName.Text = "Paddock Name"
        '
        'txtPaddockName
        '
        Me.txtPaddockName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPaddockName.Location = New System.Drawing.Point(140, 8)
        Me.txtPaddockName.Name = "txtPaddockName"
        Me.txtPaddockName.ReadOnly = True
        Me.txtPaddockName.Size = New System.Drawing.Size(356, 20)
        Me.txtPaddockName.TabIndex = 1
        Me.txtPaddockName.Text = ""
        '
        'rtbComment
        '
        Me.rtbComment.AllowSelectComments = True
        Me.rtbComment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbComment.Location = New System.Drawing.Point(8, 80)
        Me.rtbComment.Name = "rtbComment"
        Me.rtbComment.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{\*\generator Riched20 5.40.11.2210;}\viewkind4\uc1\pard\fs17\par" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(0)
        Me.rtbComment.Size = New System.Drawing.Size(488, 284)
        Me.rtbComment.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 24)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Growing Season Name"
        '
        'txtGrowingSeasonName
        '
        Me.txtGrowingSeasonName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGrowingSeasonName.Location = New System.Drawing.Point(140, 32)
        Me.txtGrowingSeasonName.Name = "txtGrowingSeasonName"
        Me.txtGrowingSeasonName.ReadOnly = True
        Me.txtGrowingSeasonName.Size = New System.Drawing.Size(356, 20)
        Me.txtGrowingSeasonName.TabIndex = 14
        Me.txtGrowingSeasonName.Text = ""
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Comment"
        '
        'frmDetailPaddockPlan
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(588, 370)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtGrowingSeasonName)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblPaddockPlanName)
        Me.Controls.Add(Me.txtPaddockName)
        Me.Controls.Add(Me.rtbComment)
        Me.Name = "frmDetailPaddockPlan"
        Me.ShowInTaskbar = False
        Me.Text = "PaddockPlan detail"
        Me.ResumeLayout(False)

    End Sub

End Class
