<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailReportTitle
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

    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblReportSubTitle1 As System.Windows.Forms.Label
    Friend WithEvents txtReportSubTitle1 As System.Windows.Forms.TextBox
    Friend WithEvents lblReportSubTitle2 As System.Windows.Forms.Label
    Friend WithEvents txtReportSubTitle2 As System.Windows.Forms.TextBox
    Friend WithEvents lblReportSubTitle3 As System.Windows.Forms.Label
    Friend WithEvents txtReportSubTitle3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblReportTitle = New System.Windows.Forms.Label
        Me.txtReportTitle = New System.Windows.Forms.TextBox
        Me.lblReportSubTitle1 = New System.Windows.Forms.Label
        Me.txtReportSubTitle1 = New System.Windows.Forms.TextBox
        Me.lblReportSubTitle2 = New System.Windows.Forms.Label
        Me.txtReportSubTitle2 = New System.Windows.Forms.TextBox
        Me.lblReportSubTitle3 = New System.Windows.Forms.Label
        Me.txtReportSubTitle3 = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Text = "Title"
        Me.lblReportTitle.AutoSize = True
        Me.lblReportTitle.Location = New System.Drawing.Point(8, 12)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.TabIndex = 0
        '
        'txtReportTitle
        '
        Me.txtReportTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportTitle.Location = New System.Drawing.Point(90, 8)
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(370, 20)
        Me.txtReportTitle.TabIndex = 1
        '
        'lblReportSubTitle1
        '
        Me.lblReportSubTitle1.Text = "Sub-title 1"
        Me.lblReportSubTitle1.AutoSize = True
        Me.lblReportSubTitle1.Location = New System.Drawing.Point(8, 40)
        Me.lblReportSubTitle1.Name = "lblReportSubTitle1"
        Me.lblReportSubTitle1.TabIndex = 2
        '
        'txtReportSubTitle1
        '
        Me.txtReportSubTitle1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportSubTitle1.Location = New System.Drawing.Point(90, 36)
        Me.txtReportSubTitle1.Name = "txtReportSubTitle1"
        Me.txtReportSubTitle1.Size = New System.Drawing.Size(370, 20)
        Me.txtReportSubTitle1.TabIndex = 3
        '
        'lblReportSubTitle2
        '
        Me.lblReportSubTitle2.Text = "Sub-title 2"
        Me.lblReportSubTitle2.AutoSize = True
        Me.lblReportSubTitle2.Location = New System.Drawing.Point(8, 68)
        Me.lblReportSubTitle2.Name = "lblReportSubTitle2"
        Me.lblReportSubTitle2.TabIndex = 4
        '
        'txtReportSubTitle2
        '
        Me.txtReportSubTitle2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportSubTitle2.Location = New System.Drawing.Point(90, 64)
        Me.txtReportSubTitle2.Name = "txtReportSubTitle2"
        Me.txtReportSubTitle2.Size = New System.Drawing.Size(370, 20)
        Me.txtReportSubTitle2.TabIndex = 5
        '
        'lblReportSubTitle3
        '
        Me.lblReportSubTitle3.Text = "Sub-title 3"
        Me.lblReportSubTitle3.AutoSize = True
        Me.lblReportSubTitle3.Location = New System.Drawing.Point(8, 96)
        Me.lblReportSubTitle3.Name = "lblReportSubTitle3"
        Me.lblReportSubTitle3.TabIndex = 6
        '
        'txtReportSubTitle3
        '
        Me.txtReportSubTitle3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportSubTitle3.Location = New System.Drawing.Point(90, 92)
        Me.txtReportSubTitle3.Name = "txtReportSubTitle3"
        Me.txtReportSubTitle3.Size = New System.Drawing.Size(370, 20)
        Me.txtReportSubTitle3.TabIndex = 7
        '
        'cmdOK
        '
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(304, 124)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 8
        '
        'cmdCancel
        '
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(385, 124)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 9
        '
        'frmDetailReportTitle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(470, 156)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtReportSubTitle3)
        Me.Controls.Add(Me.lblReportSubTitle3)
        Me.Controls.Add(Me.txtReportSubTitle2)
        Me.Controls.Add(Me.lblReportSubTitle2)
        Me.Controls.Add(Me.txtReportSubTitle1)
        Me.Controls.Add(Me.lblReportSubTitle1)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.lblReportTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmDetailReportTitle"
        Me.Text = "Report Title"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
