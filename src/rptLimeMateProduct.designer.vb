<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptLimeMateProduct

    Inherits DataDynamics.ActiveReports.ActiveReport3

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Friend WithEvents ReportHeader1 As DataDynamics.ActiveReports.ReportHeader
    Friend WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptLimeMateProduct))
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.text_RowDesc = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader1 = New DataDynamics.ActiveReports.ReportHeader
        Me.text_Product1 = New DataDynamics.ActiveReports.TextBox
        Me.text_Product2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Description = New DataDynamics.ActiveReports.TextBox
        Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter
        Me.text_selectedProduct = New DataDynamics.ActiveReports.TextBox
        Me.text_ProductComparison = New DataDynamics.ActiveReports.TextBox
        CType(Me.text_RowDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Product1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Product2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_selectedProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ProductComparison, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_RowDesc})
        Me.Detail1.Height = 0.1875!
        Me.Detail1.Name = "Detail1"
        '
        'Textbox RowDesc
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
        Me.text_RowDesc.Left = 0.04!
        Me.text_RowDesc.Name = "text_RowDesc"
        Me.text_RowDesc.Style = "font-size: 8pt; vertical-align: middle; "
        Me.text_RowDesc.Text = Nothing
        Me.text_RowDesc.Top = 0.0!
        Me.text_RowDesc.Width = 2.0!
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Product1, Me.text_Product2, Me.text_Description, Me.text_selectedProduct, Me.text_ProductComparison})
        Me.ReportHeader1.Height = 0.46875!
        Me.ReportHeader1.Name = "ReportHeader1"
        '
        'text_Product1
        '
        Me.text_Product1.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Product1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Product1.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Product1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Product1.Border.RightColor = System.Drawing.Color.Black
        Me.text_Product1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Product1.Border.TopColor = System.Drawing.Color.Black
        Me.text_Product1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Product1.Height = 0.1875!
        Me.text_Product1.Left = 2.16!
        Me.text_Product1.Name = "text_Product1"
        Me.text_Product1.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: LightGrey" & _
            "; "
        Me.text_Product1.Text = "Product 1"
        Me.text_Product1.Top = 0.28!
        Me.text_Product1.Width = 2.0!
        '
        'text_Product2
        '
        Me.text_Product2.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Product2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Product2.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Product2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Product2.Border.RightColor = System.Drawing.Color.Black
        Me.text_Product2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Product2.Border.TopColor = System.Drawing.Color.Black
        Me.text_Product2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Product2.Height = 0.1875!
        Me.text_Product2.Left = 4.32!
        Me.text_Product2.Name = "text_Product2"
        Me.text_Product2.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.text_Product2.Text = "Product 2"
        Me.text_Product2.Top = 0.28!
        Me.text_Product2.Width = 2.0!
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
        Me.text_Description.Height = 0.1875!
        Me.text_Description.Left = 0.04!
        Me.text_Description.Name = "text_Description"
        Me.text_Description.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.text_Description.Text = Nothing
        Me.text_Description.Top = 0.28!
        Me.text_Description.Width = 2.0!
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Height = 0.0!
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'text_selectedProduct
        '
        Me.text_selectedProduct.Border.BottomColor = System.Drawing.Color.Black
        Me.text_selectedProduct.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_selectedProduct.Border.LeftColor = System.Drawing.Color.Black
        Me.text_selectedProduct.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_selectedProduct.Border.RightColor = System.Drawing.Color.Black
        Me.text_selectedProduct.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_selectedProduct.Border.TopColor = System.Drawing.Color.Black
        Me.text_selectedProduct.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_selectedProduct.Height = 0.1875!
        Me.text_selectedProduct.Left = 2.16!
        Me.text_selectedProduct.Name = "text_selectedProduct"
        Me.text_selectedProduct.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: LightGrey" & _
            "; "
        Me.text_selectedProduct.Text = "SELECTED PRODUCT"
        Me.text_selectedProduct.Top = 0.08!
        Me.text_selectedProduct.Width = 2.0!
        '
        'text_ProductComparison
        '
        Me.text_ProductComparison.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ProductComparison.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ProductComparison.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ProductComparison.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ProductComparison.Border.RightColor = System.Drawing.Color.Black
        Me.text_ProductComparison.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ProductComparison.Border.TopColor = System.Drawing.Color.Black
        Me.text_ProductComparison.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ProductComparison.Height = 0.1875!
        Me.text_ProductComparison.Left = 0.04!
        Me.text_ProductComparison.Name = "text_ProductComparison"
        Me.text_ProductComparison.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.text_ProductComparison.Text = "PRODUCT COMPARISON"
        Me.text_ProductComparison.Top = 0.08!
        Me.text_ProductComparison.Width = 2.0!
        '
        'rptLimeMateProduct
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-we" & _
                    "ight: normal; font-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-s" & _
                    "tyle: italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.text_RowDesc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Product1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Product2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_selectedProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ProductComparison, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents text_RowDesc As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Product1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Product2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Description As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_selectedProduct As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_ProductComparison As DataDynamics.ActiveReports.TextBox
End Class
