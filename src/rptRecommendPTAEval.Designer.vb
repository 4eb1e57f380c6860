''' <summary>
''' Summary description for rptRecommendPTAEval.
''' </summary>
Partial Class rptRecommendPTAEval
    Inherits DataDynamics.ActiveReports.ActiveReport3
	Private WithEvents Detail As DataDynamics.ActiveReports.Detail
   Private WithEvents text_Description As DataDynamics.ActiveReports.TextBox
   Private WithEvents text_Value As DataDynamics.ActiveReports.TextBox
    Private WithEvents Description As DataDynamics.ActiveReports.Field
    Private WithEvents Value As DataDynamics.ActiveReports.Field
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptRecommendPTAEval))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_Description = New DataDynamics.ActiveReports.TextBox
        Me.text_Value = New DataDynamics.ActiveReports.TextBox
        Me.Description = New DataDynamics.ActiveReports.Field
        Me.Value = New DataDynamics.ActiveReports.Field
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Value, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Description, Me.text_Value})
        Me.Detail.Height = 0.188!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'text_Description
        '
        Me.text_Description.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Description.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Description.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Description.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Description.Border.RightColor = System.Drawing.Color.Black
        Me.text_Description.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Description.Border.TopColor = System.Drawing.Color.Black
        Me.text_Description.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Description.DataField = "Description"
        Me.text_Description.Height = 0.1875!
        Me.text_Description.Left = 0.0!
        Me.text_Description.Name = "text_Description"
        Me.text_Description.Style = "font-size: 8pt; vertical-align: middle; "
        Me.text_Description.Text = Nothing
        Me.text_Description.Top = 0.0!
        Me.text_Description.Width = 2.0!
        '
        'text_Value
        '
        Me.text_Value.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Value.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Value.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Value.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Value.Border.RightColor = System.Drawing.Color.Black
        Me.text_Value.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Value.Border.TopColor = System.Drawing.Color.Black
        Me.text_Value.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Value.DataField = "Value"
        Me.text_Value.Height = 0.1875!
        Me.text_Value.Left = 2.03125!
        Me.text_Value.Name = "text_Value"
        Me.text_Value.Style = "font-size: 8pt; vertical-align: middle; "
        Me.text_Value.Text = Nothing
        Me.text_Value.Top = 0.0!
        Me.text_Value.Width = 4.5625!
        '
        'Description
        '
        Me.Description.DefaultValue = Nothing
        Me.Description.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Description.Formula = Nothing
        Me.Description.Name = "Description"
        Me.Description.Tag = Nothing
        '
        'Value
        '
        Me.Value.DefaultValue = Nothing
        Me.Value.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Value.Formula = Nothing
        Me.Value.Name = "Value"
        Me.Value.Tag = Nothing
        '
        'rptRecommendPTAEval
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Description)
        Me.CalculatedFields.Add(Me.Value)
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.Detail)
        StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-" & _
                    "size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0); background-repeat: in" & _
                    "herit; background-attachment: inherit; opacity: inherit; word-spacing: inherit; letter-spacing: inherit; " & _
                    "text-decoration: none; vertical-align: inherit; text-transform: inherit; text-align: inherit; text-inden" & _
                    "t: inherit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-char-set: 0; ", "Normal"))
        StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; " & _
                    "font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Value, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
