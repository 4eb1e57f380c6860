Partial Class frmLicenceAgreement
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
    Friend WithEvents rtbAgreement As System.Windows.Forms.RichTextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents rbtDecline As System.Windows.Forms.RadioButton
    Friend WithEvents rbtAccept As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rtbAgreement = New System.Windows.Forms.RichTextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.rbtDecline = New System.Windows.Forms.RadioButton
        Me.rbtAccept = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'rtbAgreement
        '
        Me.rtbAgreement.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbAgreement.Location = New System.Drawing.Point(4, 8)
        Me.rtbAgreement.Name = "rtbAgreement"
        Me.rtbAgreement.Size = New System.Drawing.Size(724, 512)
        Me.rtbAgreement.TabIndex = 0
        Me.rtbAgreement.Text = ""
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(736, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(736, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        '
        'rbtDecline
        '
        Me.rbtDecline.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtDecline.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbtDecline.Location = New System.Drawing.Point(140, 532)
        Me.rbtDecline.Name = "rbtDecline"
        Me.rbtDecline.Size = New System.Drawing.Size(188, 24)
        Me.rbtDecline.TabIndex = 8
        Me.rbtDecline.Text = "I decline the licence agreement"
        '
        'rbtAccept
        '
        Me.rbtAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtAccept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbtAccept.Location = New System.Drawing.Point(372, 532)
        Me.rbtAccept.Name = "rbtAccept"
        Me.rbtAccept.Size = New System.Drawing.Size(188, 24)
        Me.rbtAccept.TabIndex = 9
        Me.rbtAccept.Text = "I accept the licence agreement"
        '
        'frmLicenceAgreement
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(820, 562)
        Me.Controls.Add(Me.rbtAccept)
        Me.Controls.Add(Me.rbtDecline)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.rtbAgreement)
        Me.Name = "frmLicenceAgreement"
        Me.Text = "SoilMate Licence Agreement"
        Me.ResumeLayout(False)

    End Sub

End Class
