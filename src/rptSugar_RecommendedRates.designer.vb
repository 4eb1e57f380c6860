Partial Public Class rptSugar_RecommendedRates
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Ca As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Mg As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Zn As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cu As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Si As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cycle2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_N2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_P2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_K2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cycle3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_N3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_P3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_K3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtRecommendationTitle As DataDynamics.ActiveReports.TextBox
End Class
