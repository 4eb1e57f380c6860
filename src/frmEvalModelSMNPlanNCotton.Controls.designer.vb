Partial Class frmEvalModelSMNPlanNCotton
    Inherits System.Windows.Forms.Form

    Friend WithEvents combo_RegionClimate As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents text_BuildUpPeriod_K As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents text_BuildUpPeriod_P As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblRegions As System.Windows.Forms.Label
    Friend WithEvents text_VarianceCotton As System.Windows.Forms.TextBox
    Friend WithEvents chkVarianceCotton As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCalcRates As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents text_CotNRemovalFactor As System.Windows.Forms.TextBox
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl
End Class
