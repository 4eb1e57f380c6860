<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Partial Class rptSodiCalcProduct
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		 Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptSodiCalcProduct))
		Me.Detail1 = New DataDynamics.ActiveReports.Detail
		Me.text_RowDesc = New DataDynamics.ActiveReports.TextBox
		Me.ReportHeader1 = New DataDynamics.ActiveReports.ReportHeader
		Me.text_Column2 = New DataDynamics.ActiveReports.TextBox
		Me.text_Column3 = New DataDynamics.ActiveReports.TextBox
		Me.text_Column1 = New DataDynamics.ActiveReports.TextBox
		Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter
		Me.text_Column2_total = New DataDynamics.ActiveReports.TextBox
		Me.text_Column3_total = New DataDynamics.ActiveReports.TextBox
		Me.text_Column1_total = New DataDynamics.ActiveReports.TextBox
		Me.text_SelectedProduct = New DataDynamics.ActiveReports.TextBox
		CType(Me.text_RowDesc, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.text_Column2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.text_Column3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.text_Column1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.text_Column2_total, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.text_Column3_total, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.text_Column1_total, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.text_SelectedProduct, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		' 
		' Detail1
		' 
		Me.Detail1.ColumnSpacing = 0!
		Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_RowDesc})
		Me.Detail1.Height = 0.188!
		Me.Detail1.Name = "Detail1"
		' 
		' text_RowDesc
		' 
		Me.text_RowDesc.Border.BottomColor = System.Drawing.Color.Black
		Me.text_RowDesc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_RowDesc.Border.LeftColor = System.Drawing.Color.Black
		Me.text_RowDesc.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_RowDesc.Border.RightColor = System.Drawing.Color.Black
		Me.text_RowDesc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_RowDesc.Border.TopColor = System.Drawing.Color.Black
		Me.text_RowDesc.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_RowDesc.DataField = "RowDesc"
		Me.text_RowDesc.Height = 0.1875!
		Me.text_RowDesc.Left = 0!
		Me.text_RowDesc.Name = "text_RowDesc"
		Me.text_RowDesc.Style = "font-size: 8pt; vertical-align: middle; "
		Me.text_RowDesc.Text = Nothing
		Me.text_RowDesc.Top = 0!
		Me.text_RowDesc.Visible = False
		Me.text_RowDesc.Width = 2.0!
		' 
		' ReportHeader1
		' 
		Me.ReportHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_SelectedProduct, Me.text_Column3, Me.text_Column2, Me.text_Column1})
		Me.ReportHeader1.Height = 0.46875!
		Me.ReportHeader1.Name = "ReportHeader1"
		' 
		' text_Column2
		' 
		Me.text_Column2.Border.BottomColor = System.Drawing.Color.Black
		Me.text_Column2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column2.Border.LeftColor = System.Drawing.Color.Black
		Me.text_Column2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column2.Border.RightColor = System.Drawing.Color.Black
		Me.text_Column2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column2.Border.TopColor = System.Drawing.Color.Black
		Me.text_Column2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column2.Height = 0.1875!
		Me.text_Column2.Left = 2.16!
		Me.text_Column2.Name = "text_Column2"
		Me.text_Column2.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
		Me.text_Column2.Text = "Column 2"
		Me.text_Column2.Top = 0.28!
		Me.text_Column2.Width = 2.0!
		' 
		' text_Column3
		' 
		Me.text_Column3.Border.BottomColor = System.Drawing.Color.Black
		Me.text_Column3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column3.Border.LeftColor = System.Drawing.Color.Black
		Me.text_Column3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column3.Border.RightColor = System.Drawing.Color.Black
		Me.text_Column3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column3.Border.TopColor = System.Drawing.Color.Black
		Me.text_Column3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column3.Height = 0.1875!
		Me.text_Column3.Left = 4.28!
		Me.text_Column3.Name = "text_Column3"
		Me.text_Column3.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
		Me.text_Column3.Text = "Column 3"
		Me.text_Column3.Top = 0.28!
		Me.text_Column3.Width = 2.0!
		' 
		' text_Column1
		' 
		Me.text_Column1.Border.BottomColor = System.Drawing.Color.Black
		Me.text_Column1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column1.Border.LeftColor = System.Drawing.Color.Black
		Me.text_Column1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column1.Border.RightColor = System.Drawing.Color.Black
		Me.text_Column1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column1.Border.TopColor = System.Drawing.Color.Black
		Me.text_Column1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column1.Height = 0.1875!
		Me.text_Column1.Left = 0!
		Me.text_Column1.Name = "text_Column1"
		Me.text_Column1.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
		Me.text_Column1.Text = "Column 1"
		Me.text_Column1.Top = 0.28!
		Me.text_Column1.Width = 2.0!
		' 
		' ReportFooter1
		' 
		Me.ReportFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Column2_total, Me.text_Column3_total, Me.text_Column1_total})
		Me.ReportFooter1.Height = 0.25!
		Me.ReportFooter1.Name = "ReportFooter1"
		' 
		' text_Column2_total
		' 
		Me.text_Column2_total.Border.BottomColor = System.Drawing.Color.Black
		Me.text_Column2_total.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column2_total.Border.LeftColor = System.Drawing.Color.Black
		Me.text_Column2_total.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column2_total.Border.RightColor = System.Drawing.Color.Black
		Me.text_Column2_total.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column2_total.Border.TopColor = System.Drawing.Color.Black
		Me.text_Column2_total.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column2_total.Height = 0.1875!
		Me.text_Column2_total.Left = 2.12!
		Me.text_Column2_total.Name = "text_Column2_total"
		Me.text_Column2_total.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
		Me.text_Column2_total.Text = "Cost $/ha"
		Me.text_Column2_total.Top = 0!
		Me.text_Column2_total.Width = 2.0!
		' 
		' text_Column3_total
		' 
		Me.text_Column3_total.Border.BottomColor = System.Drawing.Color.Black
		Me.text_Column3_total.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column3_total.Border.LeftColor = System.Drawing.Color.Black
		Me.text_Column3_total.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column3_total.Border.RightColor = System.Drawing.Color.Black
		Me.text_Column3_total.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column3_total.Border.TopColor = System.Drawing.Color.Black
		Me.text_Column3_total.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column3_total.Height = 0.1875!
		Me.text_Column3_total.Left = 4.28!
		Me.text_Column3_total.Name = "text_Column3_total"
		Me.text_Column3_total.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
		Me.text_Column3_total.Text = "Cost $/ha"
		Me.text_Column3_total.Top = 0!
		Me.text_Column3_total.Width = 2.0!
		' 
		' text_Column1_total
		' 
		Me.text_Column1_total.Border.BottomColor = System.Drawing.Color.Black
		Me.text_Column1_total.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column1_total.Border.LeftColor = System.Drawing.Color.Black
		Me.text_Column1_total.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column1_total.Border.RightColor = System.Drawing.Color.Black
		Me.text_Column1_total.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column1_total.Border.TopColor = System.Drawing.Color.Black
		Me.text_Column1_total.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_Column1_total.Height = 0.1875!
		Me.text_Column1_total.Left = 0!
		Me.text_Column1_total.Name = "text_Column1_total"
		Me.text_Column1_total.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
		Me.text_Column1_total.Text = "Cost $/ha"
		Me.text_Column1_total.Top = 0!
		Me.text_Column1_total.Width = 2.0!
		' 
		' text_SelectedProduct
		' 
		Me.text_SelectedProduct.Border.BottomColor = System.Drawing.Color.Black
		Me.text_SelectedProduct.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_SelectedProduct.Border.LeftColor = System.Drawing.Color.Black
		Me.text_SelectedProduct.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_SelectedProduct.Border.RightColor = System.Drawing.Color.Black
		Me.text_SelectedProduct.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_SelectedProduct.Border.TopColor = System.Drawing.Color.Black
		Me.text_SelectedProduct.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.text_SelectedProduct.Height = 0.1875!
		Me.text_SelectedProduct.Left = 0!
		Me.text_SelectedProduct.Name = "text_SelectedProduct"
		Me.text_SelectedProduct.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
		Me.text_SelectedProduct.Text = "SELECTED PRODUCT"
		Me.text_SelectedProduct.Top = 0.08!
		Me.text_SelectedProduct.Width = 2.0!
		' 
		' rptSodiCalcProduct
		' 
		Me.MasterReport = False
		Me.PageSettings.DefaultPaperSize = False
		Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
		Me.PageSettings.PaperHeight = 11.69291F
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.267716F
		Me.Sections.Add(Me.ReportHeader1)
		Me.Sections.Add(Me.Detail1)
		Me.Sections.Add(Me.ReportFooter1)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" & _
				"-size: 10pt; color: Black; ", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
		CType(Me.text_RowDesc, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.text_Column2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.text_Column3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.text_Column1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.text_Column2_total, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.text_Column3_total, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.text_Column1_total, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.text_SelectedProduct, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
	Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
	Friend WithEvents ReportHeader1 As DataDynamics.ActiveReports.ReportHeader
	Private WithEvents text_Column2 As DataDynamics.ActiveReports.TextBox
	Private WithEvents text_Column3 As DataDynamics.ActiveReports.TextBox
	Private WithEvents text_Column1 As DataDynamics.ActiveReports.TextBox
	Friend WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter
    Private WithEvents text_RowDesc As DataDynamics.ActiveReports.TextBox
	Private WithEvents text_Column2_total As DataDynamics.ActiveReports.TextBox
	Private WithEvents text_Column3_total As DataDynamics.ActiveReports.TextBox
	Private WithEvents text_Column1_total As DataDynamics.ActiveReports.TextBox
	Private WithEvents text_SelectedProduct As DataDynamics.ActiveReports.TextBox
End Class
