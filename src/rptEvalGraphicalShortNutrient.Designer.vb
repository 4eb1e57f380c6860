Option Strict Off
Option Explicit On

Partial Public Class rptEvalGraphicalShortNutrient
        Inherits DataDynamics.ActiveReports.ActiveReport3
#Region "ActiveReports Designer generated code"
#Region "ActiveReport Designer generated code"
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private txtAnalyte As DataDynamics.ActiveReports.TextBox
    Private txtResult As DataDynamics.ActiveReports.TextBox
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvalGraphicalShortNutrient))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtResult = New DataDynamics.ActiveReports.TextBox
        Me.txtAnalyte = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        CType(Me.txtResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnalyte, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtResult, Me.txtAnalyte})
        Me.Detail.Height = 0.177!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'txtResult
        '
        Me.txtResult.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtResult.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtResult.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtResult.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtResult.CanGrow = False
        Me.txtResult.DataField = "Result"
        Me.txtResult.DistinctField = Nothing
        Me.txtResult.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResult.Location = CType(resources.GetObject("txtResult.Location"), System.Drawing.PointF)
        Me.txtResult.Name = "txtResult"
        Me.txtResult.OutputFormat = Nothing
        Me.txtResult.Size = CType(resources.GetObject("txtResult.Size"), System.Drawing.SizeF)
        Me.txtResult.Text = "Result"
        Me.txtResult.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'txtAnalyte
        '
        Me.txtAnalyte.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyte.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyte.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyte.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyte.CanGrow = False
        Me.txtAnalyte.DataField = "Analyte"
        Me.txtAnalyte.DistinctField = Nothing
        Me.txtAnalyte.Font = New System.Drawing.Font("Arial", 6.0!)
        Me.txtAnalyte.Location = CType(resources.GetObject("txtAnalyte.Location"), System.Drawing.PointF)
        Me.txtAnalyte.MultiLine = False
        Me.txtAnalyte.Name = "txtAnalyte"
        Me.txtAnalyte.OutputFormat = Nothing
        Me.txtAnalyte.Size = CType(resources.GetObject("txtAnalyte.Size"), System.Drawing.SizeF)
        Me.txtAnalyte.Text = "Analyte"
        Me.txtAnalyte.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        ' ReportHeader
        '
        ReportHeader.Height = 0.15625!
        ReportHeader.Name = "ReportHeader"
        '
        ' ReportFooter
        '
        ReportFooter.Height = 0!
        ReportFooter.Name = "ReportFooter"
        ReportFooter.Visible = False
        '
        'ActiveReport
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.Sections.Add(ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0); background-repeat: inherit; background-attachment: inherit; opacity: inherit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertical-align: inherit; text-transform: inherit; text-align: inherit; text-indent: inherit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnalyte, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
#End Region
#End Region
End Class
