Partial Class frmDetailLabTestPrelogged3
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboLaboratory As System.Windows.Forms.ComboBox
    Friend WithEvents text_Description As System.Windows.Forms.TextBox
    Friend WithEvents label_Description As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
