Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptEvalGraphicalNutrient

#Region "ActiveReports Designer generated code"
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private txtResult As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtPaddockSection As DataDynamics.ActiveReports.TextBox = Nothing
    Private WithEvents text_ResultValue As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_ResultValueAssoc As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Analyte As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_AnalyteAssoc As DataDynamics.ActiveReports.TextBox
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvalGraphicalNutrient))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtResult = New DataDynamics.ActiveReports.TextBox
        Me.txtPaddockSection = New DataDynamics.ActiveReports.TextBox
        Me.text_ResultValue = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.text_Analyte = New DataDynamics.ActiveReports.TextBox
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.text_AnalyteAssoc = New DataDynamics.ActiveReports.TextBox
        Me.text_ResultValueAssoc = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaddockSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ResultValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Analyte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AnalyteAssoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ResultValueAssoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtResult, Me.txtPaddockSection, Me.text_ResultValue, Me.text_ResultValueAssoc})
        Me.Detail.Height = 0.15625!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'txtResult
        '
        Me.txtResult.Border.BottomColor = System.Drawing.Color.Black
        Me.txtResult.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtResult.Border.LeftColor = System.Drawing.Color.Black
        Me.txtResult.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtResult.Border.RightColor = System.Drawing.Color.Black
        Me.txtResult.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtResult.Border.TopColor = System.Drawing.Color.Black
        Me.txtResult.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtResult.CanGrow = False
        Me.txtResult.DataField = "Result"
        Me.txtResult.Height = 0.0625!
        Me.txtResult.Left = 1.6875!
        Me.txtResult.Name = "txtResult"
        Me.txtResult.Style = "ddo-char-set: 0; font-size: 8.25pt; vertical-align: middle; "
        Me.txtResult.Text = "Result"
        Me.txtResult.Top = 0.0625!
        Me.txtResult.Width = 0.6875!
        '
        'txtPaddockSection
        '
        Me.txtPaddockSection.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPaddockSection.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockSection.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPaddockSection.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockSection.Border.RightColor = System.Drawing.Color.Black
        Me.txtPaddockSection.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockSection.Border.TopColor = System.Drawing.Color.Black
        Me.txtPaddockSection.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockSection.CanGrow = False
        Me.txtPaddockSection.DataField = "PaddockSection"
        Me.txtPaddockSection.Height = 0.15625!
        Me.txtPaddockSection.Left = 0.625!
        Me.txtPaddockSection.MultiLine = False
        Me.txtPaddockSection.Name = "txtPaddockSection"
        Me.txtPaddockSection.Style = "text-align: right; font-size: 7pt; white-space: nowrap; vertical-align: middle; "
        Me.txtPaddockSection.Text = "PaddockSection"
        Me.txtPaddockSection.Top = 0.0!
        Me.txtPaddockSection.Width = 1.03125!
        '
        'text_ResultValue
        '
        Me.text_ResultValue.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ResultValue.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultValue.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ResultValue.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultValue.Border.RightColor = System.Drawing.Color.Black
        Me.text_ResultValue.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultValue.Border.TopColor = System.Drawing.Color.Black
        Me.text_ResultValue.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultValue.CanGrow = False
        Me.text_ResultValue.DataField = "ResultValue"
        Me.text_ResultValue.Height = 0.156!
        Me.text_ResultValue.Left = 0.0625!
        Me.text_ResultValue.MultiLine = False
        Me.text_ResultValue.Name = "text_ResultValue"
        Me.text_ResultValue.Style = "font-size: 7pt; white-space: nowrap; vertical-align: middle; "
        Me.text_ResultValue.Text = "Result"
        Me.text_ResultValue.Top = 0.0!
        Me.text_ResultValue.Width = 0.55!
        '
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.15625!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.Visible = False
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Analyte, Me.text_AnalyteAssoc})
        Me.GroupHeader1.DataField = "AnalyteID"
        Me.GroupHeader1.Height = 0.1875!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'text_Analyte
        '
        Me.text_Analyte.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.Border.RightColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.Border.TopColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.CanGrow = False
        Me.text_Analyte.DataField = "Analyte"
        Me.text_Analyte.Height = 0.177!
        Me.text_Analyte.Left = 0.0!
        Me.text_Analyte.Name = "text_Analyte"
        Me.text_Analyte.Style = "font-weight: bold; font-size: 8pt; "
        Me.text_Analyte.Text = "Analyte"
        Me.text_Analyte.Top = 0.0!
        Me.text_Analyte.Width = 1.375!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        Me.GroupFooter1.Visible = False
        '
        'text_AnalyteAssoc
        '
        Me.text_AnalyteAssoc.Border.BottomColor = System.Drawing.Color.Black
        Me.text_AnalyteAssoc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AnalyteAssoc.Border.LeftColor = System.Drawing.Color.Black
        Me.text_AnalyteAssoc.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AnalyteAssoc.Border.RightColor = System.Drawing.Color.Black
        Me.text_AnalyteAssoc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AnalyteAssoc.Border.TopColor = System.Drawing.Color.Black
        Me.text_AnalyteAssoc.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AnalyteAssoc.CanGrow = False
        Me.text_AnalyteAssoc.DataField = "AnalyteAssoc"
        Me.text_AnalyteAssoc.Height = 0.1875!
        Me.text_AnalyteAssoc.Left = 0.75!
        Me.text_AnalyteAssoc.Name = "text_AnalyteAssoc"
        Me.text_AnalyteAssoc.Style = "font-weight: bold; font-size: 8pt; white-space: nowrap; "
        Me.text_AnalyteAssoc.Text = "AnalyteAssoc"
        Me.text_AnalyteAssoc.Top = 0.0!
        Me.text_AnalyteAssoc.Width = 0.625!
        '
        'text_ResultValueAssoc
        '
        Me.text_ResultValueAssoc.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ResultValueAssoc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultValueAssoc.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ResultValueAssoc.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultValueAssoc.Border.RightColor = System.Drawing.Color.Black
        Me.text_ResultValueAssoc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultValueAssoc.Border.TopColor = System.Drawing.Color.Black
        Me.text_ResultValueAssoc.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultValueAssoc.CanGrow = False
        Me.text_ResultValueAssoc.DataField = "ResultValueAssoc"
        Me.text_ResultValueAssoc.Height = 0.156!
        Me.text_ResultValueAssoc.Left = 0.8125!
        Me.text_ResultValueAssoc.MultiLine = False
        Me.text_ResultValueAssoc.Name = "text_ResultValueAssoc"
        Me.text_ResultValueAssoc.Style = "font-size: 7pt; white-space: nowrap; vertical-align: middle; "
        Me.text_ResultValueAssoc.Text = "ResultAssoc"
        Me.text_ResultValueAssoc.Top = 0.0!
        Me.text_ResultValueAssoc.Width = 0.55!
        '
        'rptEvalGraphicalNutrient
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: norma" & _
                    "l; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(" & _
                    "0,0,0); background-repeat: inherit; background-attachment: inherit; opacity: inhe" & _
                    "rit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; verti" & _
                    "cal-align: inherit; text-transform: inherit; text-align: inherit; text-indent: in" & _
                    "herit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-cha" & _
                    "r-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold;" & _
                    " font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight:" & _
                    " bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold;" & _
                    " font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaddockSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ResultValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Analyte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AnalyteAssoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ResultValueAssoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
