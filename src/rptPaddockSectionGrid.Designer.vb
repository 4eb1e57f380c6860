Partial Public Class rptPaddockSectionGrid
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private txtRecommendationTitle As DataDynamics.ActiveReports.TextBox
    Private txtPaddockDesc As DataDynamics.ActiveReports.TextBox
    Private txtPaddockDescPad As DataDynamics.ActiveReports.TextBox

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptPaddockSectionGrid))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.txtRecommendationTitle = New DataDynamics.ActiveReports.TextBox
        Me.txtPaddockDesc = New DataDynamics.ActiveReports.TextBox
        Me.txtPaddockDescPad = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaddockDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaddockDescPad, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtPaddockDesc, Me.txtPaddockDescPad})
        Me.Detail.Height = 0.1979167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtRecommendationTitle})
        Me.ReportHeader.Height = 0.6041667!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.21875!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'txtRecommendationTitle
        '
        Me.txtRecommendationTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRecommendationTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRecommendationTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRecommendationTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRecommendationTitle.DistinctField = Nothing
        Me.txtRecommendationTitle.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecommendationTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRecommendationTitle.Location = CType(resources.GetObject("txtRecommendationTitle.Location"), System.Drawing.PointF)
        Me.txtRecommendationTitle.Name = "txtRecommendationTitle"
        Me.txtRecommendationTitle.OutputFormat = Nothing
        Me.txtRecommendationTitle.Size = CType(resources.GetObject("txtRecommendationTitle.Size"), System.Drawing.SizeF)
        Me.txtRecommendationTitle.Text = "RECOMMENDATION:"
        '
        'txtPaddockDesc
        '
        Me.txtPaddockDesc.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtPaddockDesc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDesc.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDesc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDesc.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDesc.DataField = "PaddockDesc"
        Me.txtPaddockDesc.DistinctField = Nothing
        Me.txtPaddockDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaddockDesc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPaddockDesc.Location = CType(resources.GetObject("txtPaddockDesc.Location"), System.Drawing.PointF)
        Me.txtPaddockDesc.Name = "txtPaddockDesc"
        Me.txtPaddockDesc.OutputFormat = Nothing
        Me.txtPaddockDesc.Size = CType(resources.GetObject("txtPaddockDesc.Size"), System.Drawing.SizeF)
        '
        'txtPaddockDescPad
        '
        Me.txtPaddockDescPad.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDescPad.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDescPad.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDescPad.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDescPad.DistinctField = Nothing
        Me.txtPaddockDescPad.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaddockDescPad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPaddockDescPad.Location = CType(resources.GetObject("txtPaddockDescPad.Location"), System.Drawing.PointF)
        Me.txtPaddockDescPad.Name = "txtPaddockDescPad"
        Me.txtPaddockDescPad.OutputFormat = Nothing
        Me.txtPaddockDescPad.Size = CType(resources.GetObject("txtPaddockDescPad.Size"), System.Drawing.SizeF)
        '
        'rptPaddockSectionGrid
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69306!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperName = ""
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-s" & _
                    "ize: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0); " & _
                    "background-repeat: inherit; background-attachment: inherit; opacity: inherit; wo" & _
                    "rd-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertical-al" & _
                    "ign: inherit; text-transform: inherit; text-align: inherit; text-indent: inherit" & _
                    "; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-char-se" & _
                    "t: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold;" & _
                    " font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaddockDesc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaddockDescPad, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
