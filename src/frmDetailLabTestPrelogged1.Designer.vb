Partial Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnPrintSIFSOF As System.Windows.Forms.Button
    Friend WithEvents groupBoxSamples As System.Windows.Forms.GroupBox
    Friend WithEvents gridSamples As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPurchaseOrderNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCropInfo As System.Windows.Forms.Label
    Friend WithEvents txtCropInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboLaboratory As System.Windows.Forms.ComboBox
    Friend WithEvents text_Description As System.Windows.Forms.TextBox
    Friend WithEvents label_Description As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
