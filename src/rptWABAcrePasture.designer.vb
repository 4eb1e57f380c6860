Partial Public Class rptWABAcrePasture
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private Label As DataDynamics.ActiveReports.Label
    Friend WithEvents text_PBIStatus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PStatus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KStatus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KColwell As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PBI As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PColwell As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label22 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_SStatus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_SKCl As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label25 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label27 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label28 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label29 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label30 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label31 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label32 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label33 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label34 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label35 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label36 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_TradingName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Paddock As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Address As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Phone As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_SampleDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Barcode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Evaluation As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_AdviserName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label38 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label39 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_InterpretationDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label40 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_AdvisierPhone As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Description As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label41 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label26 As DataDynamics.ActiveReports.Label
End Class
