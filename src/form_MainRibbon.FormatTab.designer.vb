Partial Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Friend WithEvents rbbFormatAnalyteStatus1 As C1.Win.C1Ribbon.RibbonColorPicker
    Friend WithEvents rbbFormatAnalyteStatus2 As C1.Win.C1Ribbon.RibbonColorPicker
    Friend WithEvents rbbFormatAnalyteStatus3 As C1.Win.C1Ribbon.RibbonColorPicker
    Friend WithEvents rbbFormatAnalyteStatus4 As C1.Win.C1Ribbon.RibbonColorPicker
    Friend WithEvents rbbFormatAnalyteStatus5 As C1.Win.C1Ribbon.RibbonColorPicker
    Friend WithEvents rbgPrintingSetting As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbmFormatMargins As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbbMarginNormal As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbMarginNarrow As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbMarginModerate As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbMarginWide As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbMarginLarge As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rblFormatMargins As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents rbbFormatMarginsTop As C1.Win.C1Ribbon.RibbonNumericBox
    Friend WithEvents rbbFormatMarginsBottom As C1.Win.C1Ribbon.RibbonNumericBox
    Friend WithEvents rbbFormatMarginsLeft As C1.Win.C1Ribbon.RibbonNumericBox
    Friend WithEvents rbbFormatMarginsRight As C1.Win.C1Ribbon.RibbonNumericBox
    Friend WithEvents rblFormatMargins2 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents rbsFormatMargins As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents rbmFormatPageNumber As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbgComment As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbbFormatAdviserCommentFont As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbgGpsCoordinatesSystem As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbcFormatGPSFormat As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents rbcFormatGPSDatum As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents rbcFormatGPSGrid As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents rbbToolsChangePassword As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbToolsUpdateLicence As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbsToolsWebImport As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents rbsToolsGetTimingComments As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents rbcToolsUseWebServiceForBarcode As C1.Win.C1Ribbon.RibbonCheckBox
    Friend WithEvents rbcToolsMaximiseRecommendationScreen As C1.Win.C1Ribbon.RibbonCheckBox
    Friend WithEvents rbbFormatSoilHealthDefaultColor As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbFormatNutrientDefaultColor As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbFormatAnalyteStatusDefaultColor As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbPageNumberNo As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rbbPageNumberDefault As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rbbFormatDefaultGPSCoordinates As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbmReportsLabLabel As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbtForm As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents rbgSampleForms As C1.Win.C1Ribbon.RibbonGroup
End Class
