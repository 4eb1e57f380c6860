Partial Public Class rptEval
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Public Sub New(ByVal localRecommendation As SoilMate.Recommendation.localRecommendation)
        MyBase.New()
        Me._localRecommendation = localRecommendation
        '
        ' Required for Windows Form Designer support
        '
        Me.InitializeComponent()
    End Sub

    Private colSubReport As New Collection
    Private lReport As Long
    Private _localRecommendation As SoilMate.Recommendation.localRecommendation = Nothing
	Private _labTestCt As Integer
	Private _show_Eval_SI As Boolean = False
	Private _show_Eval_SI_SE As Boolean = False
	Private _show_Eval_SI_SE_C As Boolean = False
	Private _show_Eval_SI_SE_D As Boolean = False
	Private _show_Eval_NR As Boolean = False
	Private _show_Eval_NR_A As Boolean = False
	Private _show_Eval_NR_R As Boolean = False
	Private _show_Eval_NR_SA_LG As Boolean = False
    Private _show_Eval_NR_SA_LG_A As Boolean = False
    Private m_reportParameters As SoilMate.Recommendation.ReportParameters
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private subrptCoverPage As DataDynamics.ActiveReports.SubReport = Nothing
    Private subrptPageHeader As DataDynamics.ActiveReports.SubReport = Nothing
    Private Label1 As DataDynamics.ActiveReports.Label = Nothing
    Private txtPageNumber As DataDynamics.ActiveReports.TextBox = Nothing
    Private Label2 As DataDynamics.ActiveReports.Label = Nothing
    Private txtPageCount As DataDynamics.ActiveReports.TextBox = Nothing
    Private Label3 As DataDynamics.ActiveReports.Label = Nothing
    Private txtReportDate As DataDynamics.ActiveReports.TextBox = Nothing
    Private subrptTemplate As DataDynamics.ActiveReports.SubReport = Nothing

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEval))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.subrptCoverPage = New DataDynamics.ActiveReports.SubReport
        Me.subrptPageHeader = New DataDynamics.ActiveReports.SubReport
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.txtPageNumber = New DataDynamics.ActiveReports.TextBox
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.txtPageCount = New DataDynamics.ActiveReports.TextBox
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.txtReportDate = New DataDynamics.ActiveReports.TextBox
        Me.subrptTemplate = New DataDynamics.ActiveReports.SubReport
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportDate, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.subrptTemplate})
        Me.Detail.Height = 0.15625!
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.subrptCoverPage})
        Me.ReportHeader.Height = 0.1763889!
        Me.ReportHeader.Name = "ReportHeader"
        Me.ReportHeader.NewPage = DataDynamics.ActiveReports.NewPage.After
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.subrptPageHeader, Me.Label1, Me.txtPageNumber, Me.Label2, Me.txtPageCount, Me.Label3, Me.txtReportDate})
        Me.PageHeader.Height = 0.9375!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'subrptCoverPage
        '
        Me.subrptCoverPage.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptCoverPage.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptCoverPage.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptCoverPage.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptCoverPage.CloseBorder = False
        Me.subrptCoverPage.Location = CType(resources.GetObject("subrptCoverPage.Location"), System.Drawing.PointF)
        Me.subrptCoverPage.Name = "subrptCoverPage"
        Me.subrptCoverPage.Report = Nothing
        Me.subrptCoverPage.Size = CType(resources.GetObject("subrptCoverPage.Size"), System.Drawing.SizeF)
        '
        'subrptPageHeader
        '
        Me.subrptPageHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptPageHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptPageHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptPageHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptPageHeader.CloseBorder = False
        Me.subrptPageHeader.Location = CType(resources.GetObject("subrptPageHeader.Location"), System.Drawing.PointF)
        Me.subrptPageHeader.Name = "subrptPageHeader"
        Me.subrptPageHeader.Report = Nothing
        Me.subrptPageHeader.Size = CType(resources.GetObject("subrptPageHeader.Size"), System.Drawing.SizeF)
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.SizeF)
        Me.Label1.Text = "Page "
        '
        'txtPageNumber
        '
        Me.txtPageNumber.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtPageNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageNumber.DistinctField = Nothing
        Me.txtPageNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPageNumber.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtPageNumber.Location = CType(resources.GetObject("txtPageNumber.Location"), System.Drawing.PointF)
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.OutputFormat = Nothing
        Me.txtPageNumber.Size = CType(resources.GetObject("txtPageNumber.Size"), System.Drawing.SizeF)
        Me.txtPageNumber.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.txtPageNumber.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        '
        'Label2
        '
        Me.Label2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.SizeF)
        Me.Label2.Text = "of"
        '
        'txtPageCount
        '
        Me.txtPageCount.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtPageCount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageCount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageCount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageCount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageCount.DistinctField = Nothing
        Me.txtPageCount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPageCount.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtPageCount.Location = CType(resources.GetObject("txtPageCount.Location"), System.Drawing.PointF)
        Me.txtPageCount.Name = "txtPageCount"
        Me.txtPageCount.OutputFormat = Nothing
        Me.txtPageCount.Size = CType(resources.GetObject("txtPageCount.Size"), System.Drawing.SizeF)
        Me.txtPageCount.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.SizeF)
        Me.Label3.Text = "Date:"
        '
        'txtReportDate
        '
        Me.txtReportDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportDate.DataField = "ReportDate"
        Me.txtReportDate.DistinctField = Nothing
        Me.txtReportDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportDate.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtReportDate.Location = CType(resources.GetObject("txtReportDate.Location"), System.Drawing.PointF)
        Me.txtReportDate.Name = "txtReportDate"
        Me.txtReportDate.OutputFormat = Nothing
        Me.txtReportDate.Size = CType(resources.GetObject("txtReportDate.Size"), System.Drawing.SizeF)
        '
        'subrptTemplate
        '
        Me.subrptTemplate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptTemplate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptTemplate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptTemplate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subrptTemplate.CloseBorder = False
        Me.subrptTemplate.Location = CType(resources.GetObject("subrptTemplate.Location"), System.Drawing.PointF)
        Me.subrptTemplate.Name = "subrptTemplate"
        Me.subrptTemplate.Report = Nothing
        Me.subrptTemplate.Size = CType(resources.GetObject("subrptTemplate.Size"), System.Drawing.SizeF)
        '
        'rptEval
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69306!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0); background-repeat: inherit; background-attachment: inherit; opacity: inherit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertical-align: inherit; text-transform: inherit; text-align: inherit; text-indent: inherit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportDate, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
