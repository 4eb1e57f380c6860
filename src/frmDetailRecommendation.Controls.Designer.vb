Partial Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnBaseRecommendation As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnNutrientBalanceLink As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents explorerBar As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents splitterMain As System.Windows.Forms.Splitter
    Friend WithEvents ctlReportParameters As Global.SoilMate.ctlReportParameters
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents barReports As DevComponents.DotNetBar.Bar
    Friend WithEvents btnOptions As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPrint As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPDF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDefault As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSaveAs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnEmail As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents combo_ReportType As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents TabControl_Recommendation As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabItem_Evaluation As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabPanel_Evaluation As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_Recommendation As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabPanel_Recommendation As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_DetailsReports As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabPanel_DetailsReports As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_ImplementedProgram As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabPanel_ImplementedProgram As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents panel_DetailsReports As System.Windows.Forms.Panel
    Friend WithEvents label_ReportType As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Button_UserDefault As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_SaveUserDefault As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents combo_cycle As System.Windows.Forms.ComboBox
    Friend WithEvents ebgSugar As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents cboiCropCycle As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents chkiCopyProduct As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents lblEvaluationComments As System.Windows.Forms.Label
    Friend WithEvents rtfEvaluationComments As Global.SoilMate.ctlDetailText
    Friend WithEvents btnPrintPreview As DevComponents.DotNetBar.ButtonItem

End Class
