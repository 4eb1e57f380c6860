Partial Public Class rptSugar
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private WithEvents lblTitle As DataDynamics.ActiveReports.Label
    Private WithEvents txtPageDetail As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPageNumber As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPageCount As DataDynamics.ActiveReports.TextBox
    Private WithEvents lineHoriz As DataDynamics.ActiveReports.Line
    Private WithEvents subrptTemplate As DataDynamics.ActiveReports.SubReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.lblTitle = New DataDynamics.ActiveReports.Label
        Me.txtPageDetail = New DataDynamics.ActiveReports.TextBox
        Me.txtPageNumber = New DataDynamics.ActiveReports.TextBox
        Me.txtPageCount = New DataDynamics.ActiveReports.TextBox
        Me.lineHoriz = New DataDynamics.ActiveReports.Line
        Me.subrptTemplate = New DataDynamics.ActiveReports.SubReport
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lineHoriz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.subrptTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.0!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblTitle, Me.txtPageDetail, Me.txtPageNumber, Me.txtPageCount, Me.lineHoriz})
        Me.PageHeader.Height = 0.45!
        Me.PageHeader.Name = "PageHeader"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.subrptTemplate})
        Me.Detail.Height = 0.15625!
        Me.Detail.Name = "Detail"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'lblTitle
        '
        Me.lblTitle.Height = 0.25!
        Me.lblTitle.Left = 0.0!
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Top = 0.0!
        Me.lblTitle.Width = 5.0!
        Me.lblTitle.Text = ""
        Me.lblTitle.Style = "font-weight: bold; font-size: 14pt; "
        '
        'txtPageDetail
        '
        Me.txtPageDetail.Height = 0.2!
        Me.txtPageDetail.Left = 5.0!
        Me.txtPageDetail.Name = "txtPageDetail"
        Me.txtPageDetail.Top = 0.05!
        Me.txtPageDetail.Width = 2.5!
        Me.txtPageDetail.Style = "text-align: right; font-size: 8pt; "
        '
        'txtPageNumber
        '
        Me.txtPageNumber.Height = 0.2!
        Me.txtPageNumber.Left = 5.0!
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.Top = 0.25!
        Me.txtPageNumber.Width = 0.25!
        Me.txtPageNumber.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.txtPageNumber.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.txtPageNumber.Visible = False
        '
        'txtPageCount
        '
        Me.txtPageCount.Height = 0.2!
        Me.txtPageCount.Left = 5.3!
        Me.txtPageCount.Name = "txtPageCount"
        Me.txtPageCount.Top = 0.25!
        Me.txtPageCount.Width = 0.375!
        Me.txtPageCount.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.txtPageCount.Visible = False
        '
        'lineHoriz
        '
        Me.lineHoriz.X1 = 0.0!
        Me.lineHoriz.X2 = 7.5!
        Me.lineHoriz.Y1 = 0.4!
        Me.lineHoriz.Y2 = 0.4!
        Me.lineHoriz.Height = 0.0!
        Me.lineHoriz.Left = 0.0!
        Me.lineHoriz.Name = "lineHoriz"
        Me.lineHoriz.Top = 0.4!
        Me.lineHoriz.Width = 7.5!
        '
        'subrptTemplate
        '
        Me.subrptTemplate.Height = 0.125!
        Me.subrptTemplate.Left = 0.0!
        Me.subrptTemplate.Name = "subrptTemplate"
        Me.subrptTemplate.Top = 0.0!
        Me.subrptTemplate.Width = 7.5!
        Me.subrptTemplate.Report = Nothing
        Me.subrptTemplate.CloseBorder = False
        '
        'rptSugar
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lineHoriz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.subrptTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
