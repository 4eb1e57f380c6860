<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailEvaluationComments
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

    Friend WithEvents lblDepthComments As System.Windows.Forms.Label
    Friend WithEvents txtDepthComments As System.Windows.Forms.TextBox
    Friend WithEvents cmdAddEvaluation As System.Windows.Forms.Button
    Friend WithEvents cmdAddRecommendation As System.Windows.Forms.Button
    Friend WithEvents lblEvaluationComments As System.Windows.Forms.Label
    Friend WithEvents rtbEvaluationComments As System.Windows.Forms.RichTextBox
    Friend WithEvents lblRecommendationComments As System.Windows.Forms.Label
    Friend WithEvents rtbRecommendationComments As System.Windows.Forms.RichTextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDepthComments = New System.Windows.Forms.Label
        Me.txtDepthComments = New System.Windows.Forms.TextBox
        Me.cmdAddEvaluation = New System.Windows.Forms.Button
        Me.cmdAddRecommendation = New System.Windows.Forms.Button
        Me.lblEvaluationComments = New System.Windows.Forms.Label
        Me.rtbEvaluationComments = New System.Windows.Forms.RichTextBox
        Me.lblRecommendationComments = New System.Windows.Forms.Label
        Me.rtbRecommendationComments = New System.Windows.Forms.RichTextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblDepthComments
        '
        Me.lblDepthComments.Text = "Comment"
        Me.lblDepthComments.AutoSize = True
        Me.lblDepthComments.Location = New System.Drawing.Point(8, 8)
        Me.lblDepthComments.Name = "lblDepthComments"
        Me.lblDepthComments.TabIndex = 0
        '
        'txtDepthComments
        '
        Me.txtDepthComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepthComments.Multiline = True
        Me.txtDepthComments.ReadOnly = True
        Me.txtDepthComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDepthComments.Location = New System.Drawing.Point(8, 24)
        Me.txtDepthComments.Name = "txtDepthComments"
        Me.txtDepthComments.Size = New System.Drawing.Size(544, 70)
        Me.txtDepthComments.TabIndex = 1
        '
        'cmdAddEvaluation
        '
        Me.cmdAddEvaluation.Text = "Add to Evaluation Comments"
        Me.cmdAddEvaluation.UseVisualStyleBackColor = True
        Me.cmdAddEvaluation.Location = New System.Drawing.Point(8, 100)
        Me.cmdAddEvaluation.Name = "cmdAddEvaluation"
        Me.cmdAddEvaluation.Size = New System.Drawing.Size(170, 23)
        Me.cmdAddEvaluation.TabIndex = 2
        '
        'cmdAddRecommendation
        '
        Me.cmdAddRecommendation.Text = "Add to Recommendation Comments"
        Me.cmdAddRecommendation.UseVisualStyleBackColor = True
        Me.cmdAddRecommendation.Location = New System.Drawing.Point(184, 100)
        Me.cmdAddRecommendation.Name = "cmdAddRecommendation"
        Me.cmdAddRecommendation.Size = New System.Drawing.Size(190, 23)
        Me.cmdAddRecommendation.TabIndex = 3
        '
        'lblEvaluationComments
        '
        Me.lblEvaluationComments.Text = "Evaluation Comments"
        Me.lblEvaluationComments.AutoSize = True
        Me.lblEvaluationComments.Location = New System.Drawing.Point(8, 132)
        Me.lblEvaluationComments.Name = "lblEvaluationComments"
        Me.lblEvaluationComments.TabIndex = 4
        '
        'rtbEvaluationComments
        '
        Me.rtbEvaluationComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbEvaluationComments.Location = New System.Drawing.Point(8, 148)
        Me.rtbEvaluationComments.Name = "rtbEvaluationComments"
        Me.rtbEvaluationComments.Size = New System.Drawing.Size(544, 130)
        Me.rtbEvaluationComments.TabIndex = 5
        '
        'lblRecommendationComments
        '
        Me.lblRecommendationComments.Text = "Recommendation Comments"
        Me.lblRecommendationComments.AutoSize = True
        Me.lblRecommendationComments.Location = New System.Drawing.Point(8, 284)
        Me.lblRecommendationComments.Name = "lblRecommendationComments"
        Me.lblRecommendationComments.TabIndex = 6
        '
        'rtbRecommendationComments
        '
        Me.rtbRecommendationComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbRecommendationComments.Location = New System.Drawing.Point(8, 300)
        Me.rtbRecommendationComments.Name = "rtbRecommendationComments"
        Me.rtbRecommendationComments.Size = New System.Drawing.Size(544, 130)
        Me.rtbRecommendationComments.TabIndex = 7
        '
        'cmdOK
        '
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(396, 438)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 8
        '
        'cmdCancel
        '
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(477, 438)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 9
        '
        'frmDetailEvaluationComments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(560, 470)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.rtbRecommendationComments)
        Me.Controls.Add(Me.lblRecommendationComments)
        Me.Controls.Add(Me.rtbEvaluationComments)
        Me.Controls.Add(Me.lblEvaluationComments)
        Me.Controls.Add(Me.cmdAddRecommendation)
        Me.Controls.Add(Me.cmdAddEvaluation)
        Me.Controls.Add(Me.txtDepthComments)
        Me.Controls.Add(Me.lblDepthComments)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.Name = "frmDetailEvaluationComments"
        Me.Text = "Comment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
