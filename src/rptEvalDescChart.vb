''' <summary>
''' Sub-report showing a fixed nutrient-status chart image, loaded from resources, under its own
''' heading.
''' </summary>
Public Class rptEvalDescChart
    Inherits DataDynamics.ActiveReports.ActiveReport3
    Private _localRecommendation As SoilMate.Recommendation.localRecommendation = Nothing
    ''' <summary>
    ''' Parent width in inches, copied into PrintWidth at ReportStart; the chart picture keeps its
    ''' resource size whatever this is.
    ''' </summary>
    Private m_printWidth As Single = 0

    ''' <summary>
    ''' Only stores the arguments; the width takes effect at ReportStart, after InitializeComponent
    ''' has set the designer's 9-inch default.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As SoilMate.Recommendation.localRecommendation, ByVal parentPrintWidth As Single)
        MyBase.New()
        Me._localRecommendation = localRecommendation
        Me.m_printWidth = parentPrintWidth
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvalDescChart))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.txtLabTestTitle = New DataDynamics.ActiveReports.TextBox
        Me.imgNutrientStatusDescGraphic = New DataDynamics.ActiveReports.Picture
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgNutrientStatusDescGraphic, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Height = 0.0!
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtLabTestTitle, Me.imgNutrientStatusDescGraphic})
        Me.ReportHeader.Height = 2.65625!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.05138889!
        Me.PageFooter.Name = "PageFooter"
        '
        'txtLabTestTitle
        '
        Me.txtLabTestTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.DistinctField = Nothing
        Me.txtLabTestTitle.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabTestTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLabTestTitle.Location = CType(resources.GetObject("txtLabTestTitle.Location"), System.Drawing.PointF)
        Me.txtLabTestTitle.Name = "txtLabTestTitle"
        Me.txtLabTestTitle.OutputFormat = Nothing
        Me.txtLabTestTitle.Size = CType(resources.GetObject("txtLabTestTitle.Size"), System.Drawing.SizeF)
        Me.txtLabTestTitle.Text = "NUTRIENT STATUS DESCRIPTOR"
        '
        'imgNutrientStatusDescGraphic
        '
        Me.imgNutrientStatusDescGraphic.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgNutrientStatusDescGraphic.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgNutrientStatusDescGraphic.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgNutrientStatusDescGraphic.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgNutrientStatusDescGraphic.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgNutrientStatusDescGraphic.Image = CType(resources.GetObject("imgNutrientStatusDescGraphic.Image"), System.Drawing.Image)
        Me.imgNutrientStatusDescGraphic.ImageData = CType(resources.GetObject("imgNutrientStatusDescGraphic.ImageData"), System.IO.Stream)
        Me.imgNutrientStatusDescGraphic.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgNutrientStatusDescGraphic.LineWeight = 0.0!
        Me.imgNutrientStatusDescGraphic.Location = CType(resources.GetObject("imgNutrientStatusDescGraphic.Location"), System.Drawing.PointF)
        Me.imgNutrientStatusDescGraphic.Name = "imgNutrientStatusDescGraphic"
        Me.imgNutrientStatusDescGraphic.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.TopLeft
        Me.imgNutrientStatusDescGraphic.Size = CType(resources.GetObject("imgNutrientStatusDescGraphic.Size"), System.Drawing.SizeF)
        '
        'rptEvalDescChart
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0); background-repeat: inherit; background-attachment: inherit; opacity: inherit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertical-align: inherit; text-transform: inherit; text-align: inherit; text-indent: inherit; unicode-bidi: inherit; line" & _
                    "-height: inherit; white-space: inherit; ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-si" & _
                    "ze: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; " & _
                    "font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size" & _
                    ": 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgNutrientStatusDescGraphic, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Heading and chart sit in ReportHeader, 2.65625 in tall, so they print once; Detail has zero
    ''' height.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private txtLabTestTitle As DataDynamics.ActiveReports.TextBox = Nothing
    Private imgNutrientStatusDescGraphic As DataDynamics.ActiveReports.Picture = Nothing

    ''' <summary>
    ''' Overrides only the left of the resource-loaded Location for heading and chart; their tops
    ''' and sizes stay as designed.
    ''' </summary>
    Private Sub rptEvalDescChart_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        ' Heading and chart get the same left offset (0.020833334 in, 1/48 inch) so they line up.
        Me.txtLabTestTitle.Left = 0.020833334!
        Me.imgNutrientStatusDescGraphic.Left = 0.020833334!
        ' The parent's width replaces the designer's 9-inch PrintWidth.
        Me.PrintWidth = Me.m_printWidth
    End Sub
End Class
