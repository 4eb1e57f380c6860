Partial Public Class rptAnalysisResults
    Inherits DataDynamics.ActiveReports.ActiveReport3
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private txtLabTestTitle As DataDynamics.ActiveReports.TextBox
    Private txtAnalyteDesc As DataDynamics.ActiveReports.TextBox

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptAnalysisResults))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtAnalyteDesc = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.txtLabTestTitle = New DataDynamics.ActiveReports.TextBox
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        CType(Me.txtAnalyteDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtAnalyteDesc})
        Me.Detail.Height = 0.188!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'txtAnalyteDesc
        '
        Me.txtAnalyteDesc.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAnalyteDesc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyteDesc.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAnalyteDesc.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyteDesc.Border.RightColor = System.Drawing.Color.Black
        Me.txtAnalyteDesc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyteDesc.Border.TopColor = System.Drawing.Color.Black
        Me.txtAnalyteDesc.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyteDesc.DataField = "AnalyteDesc"
        Me.txtAnalyteDesc.Height = 0.1875!
        Me.txtAnalyteDesc.Left = 0.0!
        Me.txtAnalyteDesc.Name = "txtAnalyteDesc"
        Me.txtAnalyteDesc.Style = "font-size: 8pt; vertical-align: middle; "
        Me.txtAnalyteDesc.Text = Nothing
        Me.txtAnalyteDesc.Top = 0.0!
        Me.txtAnalyteDesc.Width = 3.0!
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtLabTestTitle})
        Me.ReportHeader.Height = 0.3229167!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'txtLabTestTitle
        '
        Me.txtLabTestTitle.Border.BottomColor = System.Drawing.Color.Black
        Me.txtLabTestTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.LeftColor = System.Drawing.Color.Black
        Me.txtLabTestTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.RightColor = System.Drawing.Color.Black
        Me.txtLabTestTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.TopColor = System.Drawing.Color.Black
        Me.txtLabTestTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Height = 0.1875!
        Me.txtLabTestTitle.Left = 0.0!
        Me.txtLabTestTitle.Name = "txtLabTestTitle"
        Me.txtLabTestTitle.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.txtLabTestTitle.Text = "ANALYSIS RESULTS"
        Me.txtLabTestTitle.Top = 0.125!
        Me.txtLabTestTitle.Width = 2.0!
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'rptAnalysisResults
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bol" & _
                    "d; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-we" & _
                    "ight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bol" & _
                    "d; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtAnalyteDesc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
