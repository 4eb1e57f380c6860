''' <summary>
''' Prints a one-band page header showing a logo, a vertical bar, a title, a recommendation name and
''' a farm line above a horizontal rule. The constructor stores the title, recommendation and parent
''' width before building the controls. ReportStart then copies those values onto the page settings
''' and labels. Detail and footer have zero height, so only the header band takes space.
''' </summary>
Public Class rptPageHeader
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    ''' <summary>
    ''' Image, position and size come from this class's resource file.
    ''' </summary>
    Private imgNULogicRALTEVIA As DataDynamics.ActiveReports.Picture = Nothing
    Private Line2 As DataDynamics.ActiveReports.Line = Nothing
    Private lineHoriz As DataDynamics.ActiveReports.Line = Nothing
    Private lblReportTitle As DataDynamics.ActiveReports.Label = Nothing
    Private lblReportIdentifier As DataDynamics.ActiveReports.Label = Nothing
    Private lblFarmTradingNamePaddock As DataDynamics.ActiveReports.Label = Nothing

    ''' <summary>
    ''' Set once by the constructor and read only in ReportStart.
    ''' </summary>
    Private m_reportTitle As String = ""
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    Private m_printWidth As Single = 0

    'Note: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptPageHeader))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.imgNULogicRALTEVIA = New DataDynamics.ActiveReports.Picture
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lineHoriz = New DataDynamics.ActiveReports.Line
        Me.lblReportTitle = New DataDynamics.ActiveReports.Label
        Me.lblReportIdentifier = New DataDynamics.ActiveReports.Label
        Me.lblFarmTradingNamePaddock = New DataDynamics.ActiveReports.Label
        CType(Me.imgNULogicRALTEVIA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportIdentifier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFarmTradingNamePaddock, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Height = 0.0!
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.imgNULogicRALTEVIA, Me.Line2, Me.lineHoriz, Me.lblReportTitle, Me.lblReportIdentifier, Me.lblFarmTradingNamePaddock})
        Me.ReportHeader.Height = 0.8541667!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'imgNULogicRALTEVIA
        '
        Me.imgNULogicRALTEVIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgNULogicRALTEVIA.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgNULogicRALTEVIA.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgNULogicRALTEVIA.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgNULogicRALTEVIA.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgNULogicRALTEVIA.Image = CType(resources.GetObject("imgNULogicRALTEVIA.Image"), System.Drawing.Image)
        Me.imgNULogicRALTEVIA.ImageData = CType(resources.GetObject("imgNULogicRALTEVIA.ImageData"), System.IO.Stream)
        Me.imgNULogicRALTEVIA.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgNULogicRALTEVIA.LineWeight = 0.0!
        Me.imgNULogicRALTEVIA.Location = CType(resources.GetObject("imgNULogicRALTEVIA.Location"), System.Drawing.PointF)
        Me.imgNULogicRALTEVIA.Name = "imgNULogicRALTEVIA"
        Me.imgNULogicRALTEVIA.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.TopLeft
        Me.imgNULogicRALTEVIA.Size = CType(resources.GetObject("imgNULogicRALTEVIA.Size"), System.Drawing.SizeF)
        Me.imgNULogicRALTEVIA.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'Line2
        '
        Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0625!
        Me.Line2.X2 = 0.0625!
        Me.Line2.Y1 = 0.0625!
        Me.Line2.Y2 = 0.8125!
        '
        'lineHoriz
        '
        Me.lineHoriz.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineHoriz.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineHoriz.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineHoriz.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineHoriz.LineWeight = 1.0!
        Me.lineHoriz.Name = "lineHoriz"
        Me.lineHoriz.X1 = 0.0625!
        Me.lineHoriz.X2 = 7.125!
        Me.lineHoriz.Y1 = 0.8125!
        Me.lineHoriz.Y2 = 0.8125!
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReportTitle.HyperLink = Nothing
        Me.lblReportTitle.Location = CType(resources.GetObject("lblReportTitle.Location"), System.Drawing.PointF)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = CType(resources.GetObject("lblReportTitle.Size"), System.Drawing.SizeF)
        Me.lblReportTitle.Text = "<<Recommendation or Evaluation Report>>"
        '
        'lblReportIdentifier
        '
        Me.lblReportIdentifier.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportIdentifier.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportIdentifier.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportIdentifier.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportIdentifier.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportIdentifier.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReportIdentifier.HyperLink = Nothing
        Me.lblReportIdentifier.Location = CType(resources.GetObject("lblReportIdentifier.Location"), System.Drawing.PointF)
        Me.lblReportIdentifier.Name = "lblReportIdentifier"
        Me.lblReportIdentifier.Size = CType(resources.GetObject("lblReportIdentifier.Size"), System.Drawing.SizeF)
        Me.lblReportIdentifier.Text = "<<Recommendation or Evaluation Name>>"
        '
        'lblFarmTradingNamePaddock
        '
        Me.lblFarmTradingNamePaddock.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFarmTradingNamePaddock.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFarmTradingNamePaddock.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFarmTradingNamePaddock.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFarmTradingNamePaddock.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFarmTradingNamePaddock.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFarmTradingNamePaddock.HyperLink = Nothing
        Me.lblFarmTradingNamePaddock.Location = CType(resources.GetObject("lblFarmTradingNamePaddock.Location"), System.Drawing.PointF)
        Me.lblFarmTradingNamePaddock.Name = "lblFarmTradingNamePaddock"
        Me.lblFarmTradingNamePaddock.Size = CType(resources.GetObject("lblFarmTradingNamePaddock.Size"), System.Drawing.SizeF)
        Me.lblFarmTradingNamePaddock.Text = "<<FarmTradingName, Paddock:>>"
        '
        'rptPageHeader
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69306!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperName = ""
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: n" & _
                    "ormal; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color" & _
                    ": rgb(0,0,0); background-repeat: inherit; background-attachment: inherit; opacit" & _
                    "y: inherit; word-spacing: inherit; letter-spacing: inherit; text-decoration: non" & _
                    "e; vertical-align: inherit; text-transform: inherit; text-align: inherit; text-i" & _
                    "ndent: inherit; unicode-bidi: inherit; line-height: inherit; white-space: inheri" & _
                    "t; ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _
                    "old; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-wei" & _
                    "ght: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", _
                    "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _
                    "old; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.imgNULogicRALTEVIA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportIdentifier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFarmTradingNamePaddock, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Values are only stored here and read at ReportStart, so reportTitle, localRecommendation and
    ''' its Recommendation must not be Nothing when the report runs.
    ''' </summary>
    Public Sub New(ByVal reportTitle As String, ByVal localRecommendation As Recommendation.localRecommendation, ByVal parentPrintWidth As Single)

        ' Assigning these before InitializeComponent is fine because nothing reads them until the
        ' report starts.
        Me.m_reportTitle = reportTitle
        Me.m_localRecommendation = localRecommendation
        Me.m_printWidth = parentPrintWidth

        ' This call is required by the ActiveReports Designer.
        InitializeComponent()
    End Sub

    Private Sub rptPageHeader_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Landscape is set again at run time, not left to the designer setting alone.
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        ' Replaces the designer's 7.5-inch width with the parent's so both print the same width;
        ' lineHoriz still ends at 7.125 inches.
        Me.PrintWidth = Me.m_printWidth

        ' The label keeps the caller's casing, so "Recommendation Report" prints as given while
        ' still matching the test below.
        Me.lblReportTitle.Text = Me.m_reportTitle
        ' ToUpper makes the title match case-insensitive.
        If Me.m_reportTitle.ToUpper = "RECOMMENDATION REPORT" Then
            Me.lblReportIdentifier.Text = Me.m_localRecommendation.Recommendation.RecommendationName
            ' The farm and paddock line always prints blank.
            Me.lblFarmTradingNamePaddock.Text = ""
        Else
            ' Any other title gets the same name and blank farm line.
            Me.lblReportIdentifier.Text = Me.m_localRecommendation.Recommendation.RecommendationName
            Me.lblFarmTradingNamePaddock.Text = ""
        End If
    End Sub

End Class
