Imports System.Drawing.Printing
Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Partial Public Class rptEvalRotation
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private txtLabTestTitle As DataDynamics.ActiveReports.TextBox
    Private txtRotation As DataDynamics.ActiveReports.TextBox
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvalRotation))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.txtLabTestTitle = New DataDynamics.ActiveReports.TextBox
        Me.txtRotation = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRotation, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtRotation})
        Me.Detail.Height = 0.25!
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
        Me.txtLabTestTitle.Text = "ROTATION DETAILS"
        '
        'txtRotation
        '
        Me.txtRotation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRotation.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRotation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRotation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRotation.DataField = "Rotation"
        Me.txtRotation.DistinctField = Nothing
        Me.txtRotation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRotation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRotation.Location = CType(resources.GetObject("txtRotation.Location"), System.Drawing.PointF)
        Me.txtRotation.Name = "txtRotation"
        Me.txtRotation.OutputFormat = Nothing
        Me.txtRotation.Size = CType(resources.GetObject("txtRotation.Size"), System.Drawing.SizeF)
        Me.txtRotation.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'rptEvalRotation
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: norm" & _
                            "al; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: r" & _
                            "gb(0,0,0); background-repeat: inherit; background-attachment: inherit; opacity:" & _
                            " inherit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none" & _
                            "; vertical-align: inherit; text-transform: inherit; text-align: inherit; text-i" & _
                            "ndent: inherit; unicode-bidi: inherit; line-height: inherit; white-space: inher" & _
                            "it; ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold" & _
                        "; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight" & _
                        ": bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold" & _
                        "; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRotation, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
