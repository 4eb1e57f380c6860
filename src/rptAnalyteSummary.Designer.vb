Partial Public Class rptAnalyteSummary
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents lblTitle As DataDynamics.ActiveReports.Label
    Private WithEvents txtFarmSeason As DataDynamics.ActiveReports.TextBox
    Private WithEvents subrptAnalytes As DataDynamics.ActiveReports.SubReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.lblTitle = New DataDynamics.ActiveReports.Label
        Me.txtFarmSeason = New DataDynamics.ActiveReports.TextBox
        Me.subrptAnalytes = New DataDynamics.ActiveReports.SubReport
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFarmSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.subrptAnalytes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblTitle, Me.txtFarmSeason})
        Me.ReportHeader.Height = 0.6!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.subrptAnalytes})
        Me.Detail.Height = 0.25!
        Me.Detail.Name = "Detail"
        '
        'lblTitle
        '
        Me.lblTitle.Height = 0.3!
        Me.lblTitle.Left = 0.0!
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Top = 0.0!
        Me.lblTitle.Width = 7.5!
        Me.lblTitle.Text = "Analyte Summary"
        Me.lblTitle.Style = "font-weight: bold; font-size: 14pt; "
        '
        'txtFarmSeason
        '
        Me.txtFarmSeason.Height = 0.2!
        Me.txtFarmSeason.Left = 0.0!
        Me.txtFarmSeason.Name = "txtFarmSeason"
        Me.txtFarmSeason.Top = 0.35!
        Me.txtFarmSeason.Width = 7.5!
        Me.txtFarmSeason.Style = "font-weight: bold; font-size: 10pt; "
        '
        'subrptAnalytes
        '
        Me.subrptAnalytes.Height = 0.2!
        Me.subrptAnalytes.Left = 0.0!
        Me.subrptAnalytes.Name = "subrptAnalytes"
        Me.subrptAnalytes.Top = 0.0!
        Me.subrptAnalytes.Width = 7.5!
        Me.subrptAnalytes.Report = Nothing
        Me.subrptAnalytes.CloseBorder = False
        '
        'rptAnalyteSummary
        '
        Me.MasterReport = False
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFarmSeason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.subrptAnalytes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
