Partial Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

    Friend WithEvents splEvaluation As System.Windows.Forms.Splitter
    Friend WithEvents grdEvaluationAnalyte As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdRecommendationSummary As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdRecommendationNutrient As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents splRecommendation As System.Windows.Forms.Splitter
    Friend WithEvents grdRecommendationFertilizer As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents splEvaluationComments As System.Windows.Forms.Splitter
    Friend WithEvents splRecommendationComments As System.Windows.Forms.Splitter
    Friend WithEvents lblRecommendationComments As System.Windows.Forms.Label
    Friend WithEvents rtfRecommendationComments As SoilMate.ctlDetailText
    Friend WithEvents gbxReports As System.Windows.Forms.GroupBox
    Friend WithEvents gbxStatus As System.Windows.Forms.GroupBox
    Friend WithEvents lblCurrentStatus As System.Windows.Forms.Label
    Friend WithEvents cmdChangeStatus As System.Windows.Forms.Button
    Friend WithEvents txtCurrentStatus As System.Windows.Forms.TextBox
    Friend WithEvents grdActualFertilizer As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents rtfImplementationComments As SoilMate.ctlDetailText
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents splRecommendationSummary As System.Windows.Forms.Splitter

    Friend WithEvents ebgActions As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSaveClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgEvaluationModels As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents btnCopyBlends As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgEvaluation As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents btnEvaluationStatuses As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnEvaluationComments As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgFertilizer As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents btnFertilizerAdd As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFertilizerWizard As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFertilizerLastUsed As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnFertilizerDelete As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnMoveFertlizerUp As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnMoveFertlizerDown As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgMisc As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents btnAssumptions As DevComponents.DotNetBar.ButtonItem
End Class
