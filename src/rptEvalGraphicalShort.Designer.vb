Option Strict Off
Option Explicit On

Partial Public Class rptEvalGraphicalShort
        Inherits DataDynamics.ActiveReports.ActiveReport3

#Region "ActiveReports Designer generated code"
#Region "ActiveReport Designer generated code"
	Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private subReportSoilHealth As DataDynamics.ActiveReports.SubReport
    Private subReportNutrient As DataDynamics.ActiveReports.SubReport
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvalGraphicalShort))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.subReportSoilHealth = New DataDynamics.ActiveReports.SubReport
        Me.subReportNutrient = New DataDynamics.ActiveReports.SubReport
        '
        'Detail
        '
        Me.Detail.CanShrink = True
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.subReportSoilHealth, Me.subReportNutrient})
        Me.Detail.Height = 0.1979167!
        Me.Detail.Name = "Detail"
        '
        'subReportSoilHealth
        '
        Me.subReportSoilHealth.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subReportSoilHealth.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subReportSoilHealth.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subReportSoilHealth.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subReportSoilHealth.CloseBorder = False
        Me.subReportSoilHealth.Location = CType(resources.GetObject("subReportSoilHealth.Location"), System.Drawing.PointF)
        Me.subReportSoilHealth.Name = "subReportSoilHealth"
        Me.subReportSoilHealth.Report = Nothing
        Me.subReportSoilHealth.Size = CType(resources.GetObject("subReportSoilHealth.Size"), System.Drawing.SizeF)
        '
        'subReportNutrient
        '
        Me.subReportNutrient.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subReportNutrient.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subReportNutrient.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subReportNutrient.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.subReportNutrient.CloseBorder = False
        Me.subReportNutrient.Location = CType(resources.GetObject("subReportNutrient.Location"), System.Drawing.PointF)
        Me.subReportNutrient.Name = "subReportNutrient"
        Me.subReportNutrient.Report = Nothing
        Me.subReportNutrient.Size = CType(resources.GetObject("subReportNutrient.Size"), System.Drawing.SizeF)
        '
        'ActiveReport
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0); background-repeat: inherit; background-attachment: inherit; opacity: inherit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertical-align: inherit; text-transform: inherit; text-align: inherit; text-indent: inherit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))

    End Sub
#End Region
#End Region
End Class
