Partial Public Class rptEvalGraphical
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region " ActiveReports Designer generated code "
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private subReportSoilHealth As DataDynamics.ActiveReports.SubReport
    Private subReportNutrient As DataDynamics.ActiveReports.SubReport

    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvalGraphical))
		Me.Detail = New DataDynamics.ActiveReports.Detail
		Me.subReportSoilHealth = New DataDynamics.ActiveReports.SubReport
		Me.subReportNutrient = New DataDynamics.ActiveReports.SubReport
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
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
		Me.subReportSoilHealth.Border.BottomColor = System.Drawing.Color.Black
		Me.subReportSoilHealth.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.subReportSoilHealth.Border.LeftColor = System.Drawing.Color.Black
		Me.subReportSoilHealth.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.subReportSoilHealth.Border.RightColor = System.Drawing.Color.Black
		Me.subReportSoilHealth.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.subReportSoilHealth.Border.TopColor = System.Drawing.Color.Black
		Me.subReportSoilHealth.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.subReportSoilHealth.CloseBorder = False
		Me.subReportSoilHealth.Height = 0.1875!
		Me.subReportSoilHealth.Left = 3.395833!
		Me.subReportSoilHealth.Name = "subReportSoilHealth"
		Me.subReportSoilHealth.Report = Nothing
		Me.subReportSoilHealth.Top = 0.0!
		Me.subReportSoilHealth.Width = 3.0!
		'
		'subReportNutrient
		'
		Me.subReportNutrient.Border.BottomColor = System.Drawing.Color.Black
		Me.subReportNutrient.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.subReportNutrient.Border.LeftColor = System.Drawing.Color.Black
		Me.subReportNutrient.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.subReportNutrient.Border.RightColor = System.Drawing.Color.Black
		Me.subReportNutrient.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.subReportNutrient.Border.TopColor = System.Drawing.Color.Black
		Me.subReportNutrient.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.subReportNutrient.CloseBorder = False
		Me.subReportNutrient.Height = 0.1875!
		Me.subReportNutrient.Left = 0.02083343!
		Me.subReportNutrient.Name = "subReportNutrient"
		Me.subReportNutrient.Report = Nothing
		Me.subReportNutrient.Top = 0.0!
		Me.subReportNutrient.Width = 3.0!
		'
		'rptEvalGraphical
		'
		Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
		Me.PageSettings.PaperHeight = 11.0!
		Me.PageSettings.PaperWidth = 8.5!
		Me.Sections.Add(Me.Detail)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; fo" & _
						"nt-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0," & _
						"0); background-repeat: inherit; background-attachment: inherit; opacity: inherit" & _
						"; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertic" & _
						"al-align: inherit; text-transform: inherit; text-align: inherit; text-indent: in" & _
						"herit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-ch" & _
						"ar-set: 0; ", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fo" & _
						"nt-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bo" & _
						"ld; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fo" & _
						"nt-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub

#End Region

End Class
