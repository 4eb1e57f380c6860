Partial Class rptRecommendQuickPTAEval
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents text_Description As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Value As DataDynamics.ActiveReports.TextBox
    Private WithEvents Description As DataDynamics.ActiveReports.Field
    Private WithEvents Value As DataDynamics.ActiveReports.Field
	Private WithEvents text_Value2 As DataDynamics.ActiveReports.TextBox
	Private WithEvents text_Description2 As DataDynamics.ActiveReports.TextBox
	Private WithEvents Description2 As DataDynamics.ActiveReports.Field
	Private WithEvents Value2 As DataDynamics.ActiveReports.Field
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptRecommendQuickPTAEval))
		Me.Detail = New DataDynamics.ActiveReports.Detail
		Me.text_Description = New DataDynamics.ActiveReports.TextBox
		Me.text_Value = New DataDynamics.ActiveReports.TextBox
		Me.Description = New DataDynamics.ActiveReports.Field
		Me.Value = New DataDynamics.ActiveReports.Field
		Me.text_Value2 = New DataDynamics.ActiveReports.TextBox
		Me.text_Description2 = New DataDynamics.ActiveReports.TextBox
		Me.Description2 = New DataDynamics.ActiveReports.Field
		Me.Value2 = New DataDynamics.ActiveReports.Field
		CType(Me.text_Description,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.text_Value,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.text_Value2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.text_Description2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
		'
		'Detail
		'
		Me.Detail.ColumnSpacing = 0!
		Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Description, Me.text_Value, Me.text_Value2, Me.text_Description2})
		Me.Detail.Height = 0.188!
		Me.Detail.KeepTogether = true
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
		Me.text_Description.Left = 0!
		Me.text_Description.Name = "text_Description"
		Me.text_Description.Style = "font-weight: bold; font-size: 8.25pt; vertical-align: middle; "
		Me.text_Description.Text = Nothing
		Me.text_Description.Top = 0!
		Me.text_Description.Width = 1.75!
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
		Me.text_Value.Left = 1.75!
		Me.text_Value.Name = "text_Value"
		Me.text_Value.Style = "font-size: 8pt; vertical-align: middle; "
		Me.text_Value.Text = Nothing
		Me.text_Value.Top = 0!
		Me.text_Value.Width = 1.6875!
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
		'text_Value2
		'
		Me.text_Value2.Border.BottomColor = System.Drawing.Color.Black
		Me.text_Value2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Value2.Border.LeftColor = System.Drawing.Color.Black
		Me.text_Value2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Value2.Border.RightColor = System.Drawing.Color.Black
		Me.text_Value2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Value2.Border.TopColor = System.Drawing.Color.Black
		Me.text_Value2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Value2.DataField = "Value2"
		Me.text_Value2.Height = 0.1875!
		Me.text_Value2.Left = 5!
		Me.text_Value2.Name = "text_Value2"
		Me.text_Value2.Style = "font-size: 8pt; vertical-align: middle; "
		Me.text_Value2.Text = Nothing
		Me.text_Value2.Top = 0!
		Me.text_Value2.Width = 3.75!
		'
		'text_Description2
		'
		Me.text_Description2.Border.BottomColor = System.Drawing.Color.Black
		Me.text_Description2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Description2.Border.LeftColor = System.Drawing.Color.Black
		Me.text_Description2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Description2.Border.RightColor = System.Drawing.Color.Black
		Me.text_Description2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Description2.Border.TopColor = System.Drawing.Color.Black
		Me.text_Description2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Description2.DataField = "Description2"
		Me.text_Description2.Height = 0.1875!
		Me.text_Description2.Left = 3.5!
		Me.text_Description2.Name = "text_Description2"
		Me.text_Description2.Style = "font-weight: bold; font-size: 8.25pt; vertical-align: middle; "
		Me.text_Description2.Text = Nothing
		Me.text_Description2.Top = 0!
		Me.text_Description2.Width = 1.5!
		'
		'Description2
		'
		Me.Description2.DefaultValue = Nothing
		Me.Description2.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
		Me.Description2.Formula = Nothing
		Me.Description2.Name = "Description2"
		Me.Description2.Tag = Nothing
		'
		'Value2
		'
		Me.Value2.DefaultValue = Nothing
		Me.Value2.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
		Me.Value2.Formula = Nothing
		Me.Value2.Name = "Value2"
		Me.Value2.Tag = Nothing
		'
		'rptRecommendQuickPTAEval
		'
		Me.MasterReport = false
		Me.CalculatedFields.Add(Me.Description)
		Me.CalculatedFields.Add(Me.Value)
		Me.CalculatedFields.Add(Me.Description2)
		Me.CalculatedFields.Add(Me.Value2)
		Me.PageSettings.DefaultPaperSize = false
		Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.268056!
		Me.PrintWidth = 9!
		Me.Sections.Add(Me.Detail)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; " & _ 
					"font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0" & _ 
					",0); background-repeat: inherit; background-attachment: inherit; opacity: inheri" & _ 
					"t; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertic" & _ 
					"al-align: inherit; text-transform: inherit; text-align: inherit; text-indent: in" & _ 
					"herit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-ch" & _ 
					"ar-set: 0; ","Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _ 
					"old; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ","Heading1","Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-wei" & _ 
					"ght: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ",  _ 
					"Heading2","Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _ 
					"old; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Head" & _ 
					"ing3","Normal"))
		CType(Me.text_Description,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.text_Value,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.text_Value2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.text_Description2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me,System.ComponentModel.ISupportInitialize).EndInit

    End Sub

End Class
