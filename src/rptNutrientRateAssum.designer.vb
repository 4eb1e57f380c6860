Partial Class rptNutrientRateAssum
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private txtLabTestTitle As DataDynamics.ActiveReports.TextBox
    Private txtRateAssumption As DataDynamics.ActiveReports.TextBox

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptNutrientRateAssum))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader()
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.txtLabTestTitle = New DataDynamics.ActiveReports.TextBox()
        Me.txtRateAssumption = New DataDynamics.ActiveReports.TextBox()
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRateAssumption, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtRateAssumption})
        Me.Detail.Height = 0.1979167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtLabTestTitle})
        Me.ReportHeader.Height = 0.46875!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.05!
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
        Me.txtLabTestTitle.Text = "ECONOMIC ASSUMPTIONS"
        '
        'txtRateAssumption
        '
        Me.txtRateAssumption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRateAssumption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRateAssumption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRateAssumption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRateAssumption.DataField = "RateAssumption"
        Me.txtRateAssumption.DistinctField = Nothing
        Me.txtRateAssumption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateAssumption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRateAssumption.Location = CType(resources.GetObject("txtRateAssumption.Location"), System.Drawing.PointF)
        Me.txtRateAssumption.Name = "txtRateAssumption"
        Me.txtRateAssumption.OutputFormat = Nothing
        Me.txtRateAssumption.Size = CType(resources.GetObject("txtRateAssumption.Size"), System.Drawing.SizeF)
        Me.txtRateAssumption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'rptNutrientRateAssum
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: n" & _
                    "ormal; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: " & _
                    "rgb(0,0,0); background-repeat: inherit; background-attachment: inherit; opacity:" & _
                    " inherit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none;" & _
                    " vertical-align: inherit; text-transform: inherit; text-align: inherit; text-ind" & _
                    "ent: inherit; unicode-bidi: inherit; line-height: inherit; white-space: inherit;" & _
                    " ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _
                    "old; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-wei" & _
                    "ght: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _
                    "old; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRateAssumption, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
