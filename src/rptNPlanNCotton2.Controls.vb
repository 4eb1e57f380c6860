' Declares the fields of an ActiveReports 3 report: three sections (page header, detail and page
' footer), one picture, several labels and many text boxes. Most text boxes come in parallel sets
' that differ only by a Low or High suffix, so each quantity appears once for each scenario. Every
' field is declared WithEvents, which lets methods of the class handle a control's events through
' a Handles clause. The fields hold Nothing until something assigns them, and this file assigns
' none.
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Partial Public Class rptNPlanNCotton2
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' These are the three section objects that the report's controls are laid out in. Declaring
    ''' them WithEvents is what allows a Handles clause on a section event, such as Detail.Format.
    ''' </summary>
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents imgDealerBitmap3 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' These are the Low-scenario text boxes. Each one has a counterpart below with the same stem
    ''' and a High suffix, so a new quantity needs both boxes.
    ''' </summary>
    Private WithEvents text_GNDLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_CNDLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SMNLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_RCLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SMCLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MCLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_EstTotalNLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_CNRLow As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' These are the High-scenario counterparts of the Low set above, declared in the same order.
    ''' </summary>
    Private WithEvents text_GNDHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_CNDHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SMNHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_RCHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SMCHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_MCHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_EstTotalNHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_CNRHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label52 As DataDynamics.ActiveReports.Label
    Private WithEvents Label53 As DataDynamics.ActiveReports.Label
    Private WithEvents Label54 As DataDynamics.ActiveReports.Label
    Private WithEvents Label55 As DataDynamics.ActiveReports.Label
    Private WithEvents text_TargetYieldLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_TargetYieldHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_TargetProteinLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_TargetProteinHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_EstimatedNTELow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_EstimatedNTEHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label56 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Estimated N in tops and N required each have a third text box with no suffix, alongside
    ''' their Low and High boxes.
    ''' </summary>
    Private WithEvents text_EstimatedNinTops As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_EstimatedNinTopsLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_EstimatedNinTopsHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label58 As DataDynamics.ActiveReports.Label
    Private WithEvents Label61 As DataDynamics.ActiveReports.Label
    Private WithEvents text_NRequiredLow As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_NRequired As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_NRequiredHigh As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label63 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' These four text boxes form a numbered series that shares the OC suffix.
    ''' </summary>
    Private WithEvents text_S1OC As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S2OC As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S3OC As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S4OC As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents text_GrowthStage As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label25 As DataDynamics.ActiveReports.Label
End Class
