Partial Class frmEvalModelSMNPlanNGrain
    Inherits System.Windows.Forms.Form

    Friend WithEvents text_YieldVariance As System.Windows.Forms.TextBox
    Friend WithEvents chkVariance As System.Windows.Forms.CheckBox
    Friend WithEvents text_comments As System.Windows.Forms.RichTextBox
    Friend WithEvents text_comments2 As System.Windows.Forms.RichTextBox
    Friend WithEvents text_comments3 As System.Windows.Forms.RichTextBox
    Friend WithEvents text_comments4 As System.Windows.Forms.RichTextBox
    Friend WithEvents text_Comments5 As System.Windows.Forms.RichTextBox
    Friend WithEvents lblDepth5 As System.Windows.Forms.Label
    Friend WithEvents text_TargetOilHigh As System.Windows.Forms.TextBox
    Friend WithEvents text_TargetOilLow As System.Windows.Forms.TextBox
    Friend WithEvents text_TargetOil As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl
End Class
