Partial Public Class rptSugar_NutrientCredits
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Friend WithEvents text_IrrigationS4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_IrrigationS5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillN4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillN5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillP4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillP5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillK4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillK5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillS4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MillS5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line21 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line22 As DataDynamics.ActiveReports.Line
    Private WithEvents txtRecommendationTitle As DataDynamics.ActiveReports.TextBox
End Class
