Partial Public Class rptHortiCoverPage
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents lblReportTitle As DataDynamics.ActiveReports.Label
    Private WithEvents lblReportSubTitle1 As DataDynamics.ActiveReports.Label
    Private WithEvents lblReportSubTitle2 As DataDynamics.ActiveReports.Label
    Private WithEvents lblReportSubTitle3 As DataDynamics.ActiveReports.Label
    Private WithEvents lblTradingNameCaption As DataDynamics.ActiveReports.Label
    Private WithEvents txtTradingName As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblFarmCaption As DataDynamics.ActiveReports.Label
    Private WithEvents txtFarm As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblPaddockCaption As DataDynamics.ActiveReports.Label
    Private WithEvents txtPaddock As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblRecommendationCaption As DataDynamics.ActiveReports.Label
    Private WithEvents txtRecommendation As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblDateCaption As DataDynamics.ActiveReports.Label
    Private WithEvents txtDate As DataDynamics.ActiveReports.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.lblReportTitle = New DataDynamics.ActiveReports.Label
        Me.lblReportSubTitle1 = New DataDynamics.ActiveReports.Label
        Me.lblReportSubTitle2 = New DataDynamics.ActiveReports.Label
        Me.lblReportSubTitle3 = New DataDynamics.ActiveReports.Label
        Me.lblTradingNameCaption = New DataDynamics.ActiveReports.Label
        Me.txtTradingName = New DataDynamics.ActiveReports.TextBox
        Me.lblFarmCaption = New DataDynamics.ActiveReports.Label
        Me.txtFarm = New DataDynamics.ActiveReports.TextBox
        Me.lblPaddockCaption = New DataDynamics.ActiveReports.Label
        Me.txtPaddock = New DataDynamics.ActiveReports.TextBox
        Me.lblRecommendationCaption = New DataDynamics.ActiveReports.Label
        Me.txtRecommendation = New DataDynamics.ActiveReports.TextBox
        Me.lblDateCaption = New DataDynamics.ActiveReports.Label
        Me.txtDate = New DataDynamics.ActiveReports.TextBox
        CType(Me.lblReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportSubTitle1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportSubTitle2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportSubTitle3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTradingNameCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFarmCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFarm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPaddockCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaddock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRecommendationCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecommendation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblReportTitle, Me.lblReportSubTitle1, Me.lblReportSubTitle2, Me.lblReportSubTitle3, Me.lblTradingNameCaption, Me.txtTradingName, Me.lblFarmCaption, Me.txtFarm, Me.lblPaddockCaption, Me.txtPaddock, Me.lblRecommendationCaption, Me.txtRecommendation, Me.lblDateCaption, Me.txtDate})
        Me.ReportHeader.Height = 3.3!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Detail
        '
        Me.Detail.Height = 0.0!
        Me.Detail.Name = "Detail"
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Height = 0.4!
        Me.lblReportTitle.Left = 0.0!
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Top = 0.5!
        Me.lblReportTitle.Width = 7.5!
        Me.lblReportTitle.Text = ""
        Me.lblReportTitle.Style = "font-weight: bold; font-size: 14pt; text-align: center; "
        '
        'lblReportSubTitle1
        '
        Me.lblReportSubTitle1.Height = 0.25!
        Me.lblReportSubTitle1.Left = 0.0!
        Me.lblReportSubTitle1.Name = "lblReportSubTitle1"
        Me.lblReportSubTitle1.Top = 0.95!
        Me.lblReportSubTitle1.Width = 7.5!
        Me.lblReportSubTitle1.Text = ""
        Me.lblReportSubTitle1.Style = "font-size: 11pt; text-align: center; "
        '
        'lblReportSubTitle2
        '
        Me.lblReportSubTitle2.Height = 0.25!
        Me.lblReportSubTitle2.Left = 0.0!
        Me.lblReportSubTitle2.Name = "lblReportSubTitle2"
        Me.lblReportSubTitle2.Top = 1.2!
        Me.lblReportSubTitle2.Width = 7.5!
        Me.lblReportSubTitle2.Text = ""
        Me.lblReportSubTitle2.Style = "font-size: 11pt; text-align: center; "
        '
        'lblReportSubTitle3
        '
        Me.lblReportSubTitle3.Height = 0.25!
        Me.lblReportSubTitle3.Left = 0.0!
        Me.lblReportSubTitle3.Name = "lblReportSubTitle3"
        Me.lblReportSubTitle3.Top = 1.45!
        Me.lblReportSubTitle3.Width = 7.5!
        Me.lblReportSubTitle3.Text = ""
        Me.lblReportSubTitle3.Style = "font-size: 11pt; text-align: center; "
        '
        'lblTradingNameCaption
        '
        Me.lblTradingNameCaption.Height = 0.2!
        Me.lblTradingNameCaption.Left = 1.5!
        Me.lblTradingNameCaption.Name = "lblTradingNameCaption"
        Me.lblTradingNameCaption.Top = 2.0!
        Me.lblTradingNameCaption.Width = 1.5!
        Me.lblTradingNameCaption.Text = "Trading Name:"
        Me.lblTradingNameCaption.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtTradingName
        '
        Me.txtTradingName.Height = 0.2!
        Me.txtTradingName.Left = 3.0!
        Me.txtTradingName.Name = "txtTradingName"
        Me.txtTradingName.Top = 2.0!
        Me.txtTradingName.Width = 3.5!
        '
        'lblFarmCaption
        '
        Me.lblFarmCaption.Height = 0.2!
        Me.lblFarmCaption.Left = 1.5!
        Me.lblFarmCaption.Name = "lblFarmCaption"
        Me.lblFarmCaption.Top = 2.25!
        Me.lblFarmCaption.Width = 1.5!
        Me.lblFarmCaption.Text = "Farm:"
        Me.lblFarmCaption.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtFarm
        '
        Me.txtFarm.Height = 0.2!
        Me.txtFarm.Left = 3.0!
        Me.txtFarm.Name = "txtFarm"
        Me.txtFarm.Top = 2.25!
        Me.txtFarm.Width = 3.5!
        '
        'lblPaddockCaption
        '
        Me.lblPaddockCaption.Height = 0.2!
        Me.lblPaddockCaption.Left = 1.5!
        Me.lblPaddockCaption.Name = "lblPaddockCaption"
        Me.lblPaddockCaption.Top = 2.5!
        Me.lblPaddockCaption.Width = 1.5!
        Me.lblPaddockCaption.Text = "Paddock:"
        Me.lblPaddockCaption.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtPaddock
        '
        Me.txtPaddock.Height = 0.2!
        Me.txtPaddock.Left = 3.0!
        Me.txtPaddock.Name = "txtPaddock"
        Me.txtPaddock.Top = 2.5!
        Me.txtPaddock.Width = 3.5!
        '
        'lblRecommendationCaption
        '
        Me.lblRecommendationCaption.Height = 0.2!
        Me.lblRecommendationCaption.Left = 1.5!
        Me.lblRecommendationCaption.Name = "lblRecommendationCaption"
        Me.lblRecommendationCaption.Top = 2.75!
        Me.lblRecommendationCaption.Width = 1.5!
        Me.lblRecommendationCaption.Text = "Recommendation:"
        Me.lblRecommendationCaption.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtRecommendation
        '
        Me.txtRecommendation.Height = 0.2!
        Me.txtRecommendation.Left = 3.0!
        Me.txtRecommendation.Name = "txtRecommendation"
        Me.txtRecommendation.Top = 2.75!
        Me.txtRecommendation.Width = 3.5!
        '
        'lblDateCaption
        '
        Me.lblDateCaption.Height = 0.2!
        Me.lblDateCaption.Left = 1.5!
        Me.lblDateCaption.Name = "lblDateCaption"
        Me.lblDateCaption.Top = 3.0!
        Me.lblDateCaption.Width = 1.5!
        Me.lblDateCaption.Text = "Date:"
        Me.lblDateCaption.Style = "font-weight: bold; font-size: 10pt; "
        '
        'txtDate
        '
        Me.txtDate.Height = 0.2!
        Me.txtDate.Left = 3.0!
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Top = 3.0!
        Me.txtDate.Width = 3.5!
        '
        'rptHortiCoverPage
        '
        Me.MasterReport = False
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        CType(Me.lblReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportSubTitle1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportSubTitle2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportSubTitle3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTradingNameCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFarmCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFarm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPaddockCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaddock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRecommendationCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecommendation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
