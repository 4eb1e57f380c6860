Partial Class rptAnalysisResultsPTA
	Inherits DataDynamics.ActiveReports.ActiveReport3

#Region "Active Reports Designer generated code"
	Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
	Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
	Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
	Private WithEvents text_Nutrient As DataDynamics.ActiveReports.TextBox
	Private WithEvents label_Nutrient As DataDynamics.ActiveReports.Label
	Private WithEvents label_Result As DataDynamics.ActiveReports.Label
	Private WithEvents label_Range As DataDynamics.ActiveReports.Label
	Private WithEvents label_Status As DataDynamics.ActiveReports.Label
	Private WithEvents label_Comments As DataDynamics.ActiveReports.Label
	Private WithEvents text_Result As DataDynamics.ActiveReports.TextBox
	Private WithEvents text_Range As DataDynamics.ActiveReports.TextBox
	Private WithEvents text_Status As DataDynamics.ActiveReports.TextBox
	Private WithEvents text_Comments As DataDynamics.ActiveReports.TextBox
	Private WithEvents Nutrient As DataDynamics.ActiveReports.Field
	Private WithEvents Result As DataDynamics.ActiveReports.Field
	Private WithEvents Range As DataDynamics.ActiveReports.Field
	Private WithEvents Status As DataDynamics.ActiveReports.Field
	Private WithEvents Comments As DataDynamics.ActiveReports.Field
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptAnalysisResultsPTA))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_Nutrient = New DataDynamics.ActiveReports.TextBox
        Me.text_Result = New DataDynamics.ActiveReports.TextBox
        Me.text_Range = New DataDynamics.ActiveReports.TextBox
        Me.text_Status = New DataDynamics.ActiveReports.TextBox
        Me.text_Comments = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.label_Nutrient = New DataDynamics.ActiveReports.Label
        Me.label_Result = New DataDynamics.ActiveReports.Label
        Me.label_Range = New DataDynamics.ActiveReports.Label
        Me.label_Status = New DataDynamics.ActiveReports.Label
        Me.label_Comments = New DataDynamics.ActiveReports.Label
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.Nutrient = New DataDynamics.ActiveReports.Field
        Me.Result = New DataDynamics.ActiveReports.Field
        Me.Range = New DataDynamics.ActiveReports.Field
        Me.Status = New DataDynamics.ActiveReports.Field
        Me.Comments = New DataDynamics.ActiveReports.Field
        CType(Me.text_Nutrient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Range, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Status, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Comments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Nutrient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Range, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Status, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Comments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Nutrient, Me.text_Result, Me.text_Range, Me.text_Status, Me.text_Comments})
        Me.Detail.Height = 0.188!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'text_Nutrient
        '
        Me.text_Nutrient.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Nutrient.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Nutrient.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Nutrient.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Nutrient.Border.RightColor = System.Drawing.Color.Black
        Me.text_Nutrient.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Nutrient.Border.TopColor = System.Drawing.Color.Black
        Me.text_Nutrient.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Nutrient.DataField = "Nutrient"
        Me.text_Nutrient.Height = 0.1875!
        Me.text_Nutrient.Left = 0.0!
        Me.text_Nutrient.Name = "text_Nutrient"
        Me.text_Nutrient.Style = "font-size: 8pt; vertical-align: middle; "
        Me.text_Nutrient.Text = Nothing
        Me.text_Nutrient.Top = 0.0!
        Me.text_Nutrient.Width = 1.4375!
        '
        'text_Result
        '
        Me.text_Result.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Result.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Result.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Result.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.Border.RightColor = System.Drawing.Color.Black
        Me.text_Result.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.Border.TopColor = System.Drawing.Color.Black
        Me.text_Result.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Result.DataField = "Result"
        Me.text_Result.Height = 0.1875!
        Me.text_Result.Left = 1.4375!
        Me.text_Result.Name = "text_Result"
        Me.text_Result.Style = "text-align: center; font-size: 8pt; vertical-align: middle; "
        Me.text_Result.Text = Nothing
        Me.text_Result.Top = 0.0!
        Me.text_Result.Width = 0.59375!
        '
        'text_Range
        '
        Me.text_Range.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Range.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Range.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Range.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Range.Border.RightColor = System.Drawing.Color.Black
        Me.text_Range.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Range.Border.TopColor = System.Drawing.Color.Black
        Me.text_Range.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Range.DataField = "Range"
        Me.text_Range.Height = 0.188!
        Me.text_Range.Left = 2.03125!
        Me.text_Range.Name = "text_Range"
        Me.text_Range.Style = "text-align: center; font-size: 8pt; vertical-align: middle; "
        Me.text_Range.Text = Nothing
        Me.text_Range.Top = 0.0!
        Me.text_Range.Width = 1.0!
        '
        'text_Status
        '
        Me.text_Status.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Status.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Status.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Status.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Status.Border.RightColor = System.Drawing.Color.Black
        Me.text_Status.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Status.Border.TopColor = System.Drawing.Color.Black
        Me.text_Status.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Status.DataField = "Status"
        Me.text_Status.Height = 0.1875!
        Me.text_Status.Left = 3.047!
        Me.text_Status.Name = "text_Status"
        Me.text_Status.Style = "text-align: center; font-size: 8pt; vertical-align: middle; "
        Me.text_Status.Text = Nothing
        Me.text_Status.Top = 0.0!
        Me.text_Status.Width = 0.6875!
        '
        'text_Comments
        '
        Me.text_Comments.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Comments.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Comments.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Comments.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Comments.Border.RightColor = System.Drawing.Color.Black
        Me.text_Comments.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Comments.Border.TopColor = System.Drawing.Color.Black
        Me.text_Comments.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Comments.DataField = "Comments"
        Me.text_Comments.Height = 0.1875!
        Me.text_Comments.Left = 3.74!
        Me.text_Comments.Name = "text_Comments"
        Me.text_Comments.Style = "font-size: 8pt; vertical-align: middle; "
        Me.text_Comments.Text = Nothing
        Me.text_Comments.Top = 0.0!
        Me.text_Comments.Width = 4.6875!
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.label_Nutrient, Me.label_Result, Me.label_Range, Me.label_Status, Me.label_Comments})
        Me.ReportHeader.Height = 0.28125!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'label_Nutrient
        '
        Me.label_Nutrient.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Nutrient.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Nutrient.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Nutrient.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Nutrient.Border.RightColor = System.Drawing.Color.Black
        Me.label_Nutrient.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Nutrient.Border.TopColor = System.Drawing.Color.Black
        Me.label_Nutrient.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Nutrient.Height = 0.1875!
        Me.label_Nutrient.HyperLink = Nothing
        Me.label_Nutrient.Left = 0.0!
        Me.label_Nutrient.Name = "label_Nutrient"
        Me.label_Nutrient.Style = "ddo-char-set: 1; font-weight: bold; font-size: 8pt; vertical-align: bottom; "
        Me.label_Nutrient.Text = "Nutrient"
        Me.label_Nutrient.Top = 0.09375!
        Me.label_Nutrient.Width = 1.4375!
        '
        'label_Result
        '
        Me.label_Result.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Result.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Result.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Result.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Result.Border.RightColor = System.Drawing.Color.Black
        Me.label_Result.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Result.Border.TopColor = System.Drawing.Color.Black
        Me.label_Result.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Result.Height = 0.1875!
        Me.label_Result.HyperLink = Nothing
        Me.label_Result.Left = 1.4375!
        Me.label_Result.Name = "label_Result"
        Me.label_Result.Style = "ddo-char-set: 1; text-align: center; font-weight: bold; font-size: 8pt; vertical" & _
            "-align: bottom; "
        Me.label_Result.Text = "Result"
        Me.label_Result.Top = 0.09375!
        Me.label_Result.Width = 0.59375!
        '
        'label_Range
        '
        Me.label_Range.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Range.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Range.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Range.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Range.Border.RightColor = System.Drawing.Color.Black
        Me.label_Range.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Range.Border.TopColor = System.Drawing.Color.Black
        Me.label_Range.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Range.Height = 0.1875!
        Me.label_Range.HyperLink = Nothing
        Me.label_Range.Left = 2.03125!
        Me.label_Range.Name = "label_Range"
        Me.label_Range.Style = "ddo-char-set: 1; text-align: center; font-weight: bold; font-size: 8pt; vertical" & _
            "-align: bottom; "
        Me.label_Range.Text = "Sufficiency Range"
        Me.label_Range.Top = 0.09375!
        Me.label_Range.Width = 1.0!
        '
        'label_Status
        '
        Me.label_Status.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Status.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Status.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Status.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Status.Border.RightColor = System.Drawing.Color.Black
        Me.label_Status.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Status.Border.TopColor = System.Drawing.Color.Black
        Me.label_Status.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Status.Height = 0.1875!
        Me.label_Status.HyperLink = Nothing
        Me.label_Status.Left = 3.0468!
        Me.label_Status.Name = "label_Status"
        Me.label_Status.Style = "ddo-char-set: 1; text-align: center; font-weight: bold; font-size: 8pt; vertical" & _
            "-align: bottom; "
        Me.label_Status.Text = "Status"
        Me.label_Status.Top = 0.094!
        Me.label_Status.Width = 0.6875!
        '
        'label_Comments
        '
        Me.label_Comments.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Comments.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Comments.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Comments.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Comments.Border.RightColor = System.Drawing.Color.Black
        Me.label_Comments.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Comments.Border.TopColor = System.Drawing.Color.Black
        Me.label_Comments.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Comments.Height = 0.1875!
        Me.label_Comments.HyperLink = Nothing
        Me.label_Comments.Left = 3.74!
        Me.label_Comments.Name = "label_Comments"
        Me.label_Comments.Style = "ddo-char-set: 1; text-align: center; font-weight: bold; font-size: 8pt; vertical" & _
            "-align: bottom; "
        Me.label_Comments.Text = "Interpretation Comments"
        Me.label_Comments.Top = 0.094!
        Me.label_Comments.Width = 4.6875!
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'Nutrient
        '
        Me.Nutrient.DefaultValue = Nothing
        Me.Nutrient.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Nutrient.Formula = Nothing
        Me.Nutrient.Name = "Nutrient"
        Me.Nutrient.Tag = Nothing
        '
        'Result
        '
        Me.Result.DefaultValue = Nothing
        Me.Result.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Result.Formula = Nothing
        Me.Result.Name = "Result"
        Me.Result.Tag = Nothing
        '
        'Range
        '
        Me.Range.DefaultValue = Nothing
        Me.Range.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Range.Formula = Nothing
        Me.Range.Name = "Range"
        Me.Range.Tag = Nothing
        '
        'Status
        '
        Me.Status.DefaultValue = Nothing
        Me.Status.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Status.Formula = Nothing
        Me.Status.Name = "Status"
        Me.Status.Tag = Nothing
        '
        'Comments
        '
        Me.Comments.DefaultValue = Nothing
        Me.Comments.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Comments.Formula = Nothing
        Me.Comments.Name = "Comments"
        Me.Comments.Tag = Nothing
        '
        'rptAnalysisResultsPTA
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Nutrient)
        Me.CalculatedFields.Add(Me.Result)
        Me.CalculatedFields.Add(Me.Range)
        Me.CalculatedFields.Add(Me.Status)
        Me.CalculatedFields.Add(Me.Comments)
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fo" & _
                    "nt-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bo" & _
                    "ld; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fo" & _
                    "nt-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.text_Nutrient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Result, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Range, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Status, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Comments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Nutrient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Result, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Range, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Status, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Comments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region
End Class
