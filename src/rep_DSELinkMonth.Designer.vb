<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rep_DSELinkMonth
    Inherits DataDynamics.ActiveReports.ActiveReport3

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rep_DSELinkMonth))
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.text_Description = New DataDynamics.ActiveReports.TextBox
        Me.GroupHeader_Month = New DataDynamics.ActiveReports.GroupHeader
        Me.text_Month = New DataDynamics.ActiveReports.TextBox
        Me.GroupFooter_Month = New DataDynamics.ActiveReports.GroupFooter
        Me.text_monthTotalBiomasRequired = New DataDynamics.ActiveReports.TextBox
        Me.label_monthTotal = New DataDynamics.ActiveReports.Label
        Me.text_monthTotalDSE = New DataDynamics.ActiveReports.TextBox
        Me.Month = New DataDynamics.ActiveReports.Field
        Me.Description = New DataDynamics.ActiveReports.Field
        Me.GroupHeader_Stock = New DataDynamics.ActiveReports.GroupHeader
        Me.text_Stock = New DataDynamics.ActiveReports.TextBox
        Me.GroupFooter_Stock = New DataDynamics.ActiveReports.GroupFooter
        Me.Stock = New DataDynamics.ActiveReports.Field
        Me.MonthTotalDSE = New DataDynamics.ActiveReports.Field
        Me.MonthTotalBiomasRequired = New DataDynamics.ActiveReports.Field
        Me.MonthTotal = New DataDynamics.ActiveReports.Field
        Me.ReportHeader1 = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter
        Me.label_total = New DataDynamics.ActiveReports.Label
        Me.text_totalBiomasRequired = New DataDynamics.ActiveReports.TextBox
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Month, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_monthTotalBiomasRequired, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_monthTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_monthTotalDSE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Stock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_total, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_totalBiomasRequired, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Description})
        Me.Detail1.Height = 0.1875!
        Me.Detail1.Name = "Detail1"
        '
        'text_Description
        '
        Me.text_Description.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Description.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Description.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Description.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Description.Border.RightColor = System.Drawing.Color.Black
        Me.text_Description.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Description.Border.TopColor = System.Drawing.Color.Black
        Me.text_Description.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Description.DataField = "Description"
        Me.text_Description.Height = 0.1875!
        Me.text_Description.Left = 0.0!
        Me.text_Description.Name = "text_Description"
        Me.text_Description.Style = "font-size: 8pt; vertical-align: middle; "
        Me.text_Description.Text = Nothing
        Me.text_Description.Top = 0.0!
        Me.text_Description.Width = 1.5625!
        '
        'GroupHeader_Month
        '
        Me.GroupHeader_Month.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Month})
        Me.GroupHeader_Month.DataField = "Month"
        Me.GroupHeader_Month.GroupKeepTogether = DataDynamics.ActiveReports.GroupKeepTogether.FirstDetail
        Me.GroupHeader_Month.Height = 0.25!
        Me.GroupHeader_Month.Name = "GroupHeader_Month"
        '
        'text_Month
        '
        Me.text_Month.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Month.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Month.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Month.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Month.Border.RightColor = System.Drawing.Color.Black
        Me.text_Month.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Month.Border.TopColor = System.Drawing.Color.Black
        Me.text_Month.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Month.DataField = "Month"
        Me.text_Month.Height = 0.1875!
        Me.text_Month.Left = 0.0!
        Me.text_Month.Name = "text_Month"
        Me.text_Month.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; vertical-align: middle; "
        Me.text_Month.Text = Nothing
        Me.text_Month.Top = 0.0!
        Me.text_Month.Width = 3.125!
        '
        'GroupFooter_Month
        '
        Me.GroupFooter_Month.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_monthTotalBiomasRequired, Me.label_monthTotal, Me.text_monthTotalDSE})
        Me.GroupFooter_Month.Height = 0.2291667!
        Me.GroupFooter_Month.Name = "GroupFooter_Month"
        '
        'text_monthTotalBiomasRequired
        '
        Me.text_monthTotalBiomasRequired.Border.BottomColor = System.Drawing.Color.Black
        Me.text_monthTotalBiomasRequired.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_monthTotalBiomasRequired.Border.LeftColor = System.Drawing.Color.Black
        Me.text_monthTotalBiomasRequired.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_monthTotalBiomasRequired.Border.RightColor = System.Drawing.Color.Black
        Me.text_monthTotalBiomasRequired.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_monthTotalBiomasRequired.Border.TopColor = System.Drawing.Color.Black
        Me.text_monthTotalBiomasRequired.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_monthTotalBiomasRequired.DataField = "MonthTotalBiomasRequired"
        Me.text_monthTotalBiomasRequired.Height = 0.1875!
        Me.text_monthTotalBiomasRequired.Left = 4.5!
        Me.text_monthTotalBiomasRequired.Name = "text_monthTotalBiomasRequired"
        Me.text_monthTotalBiomasRequired.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: WhiteSmo" & _
            "ke; font-size: 8.25pt; vertical-align: middle; "
        Me.text_monthTotalBiomasRequired.Text = Nothing
        Me.text_monthTotalBiomasRequired.Top = 0.0!
        Me.text_monthTotalBiomasRequired.Width = 2.0!
        '
        'label_monthTotal
        '
        Me.label_monthTotal.Border.BottomColor = System.Drawing.Color.Black
        Me.label_monthTotal.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_monthTotal.Border.LeftColor = System.Drawing.Color.Black
        Me.label_monthTotal.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_monthTotal.Border.RightColor = System.Drawing.Color.Black
        Me.label_monthTotal.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_monthTotal.Border.TopColor = System.Drawing.Color.Black
        Me.label_monthTotal.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_monthTotal.DataField = "MonthTotal"
        Me.label_monthTotal.Height = 0.1875!
        Me.label_monthTotal.HyperLink = Nothing
        Me.label_monthTotal.Left = 0.625!
        Me.label_monthTotal.Name = "label_monthTotal"
        Me.label_monthTotal.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 8.25pt; "
        Me.label_monthTotal.Text = "Total: "
        Me.label_monthTotal.Top = 0.0!
        Me.label_monthTotal.Width = 1.9375!
        '
        'text_monthTotalDSE
        '
        Me.text_monthTotalDSE.Border.BottomColor = System.Drawing.Color.Black
        Me.text_monthTotalDSE.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_monthTotalDSE.Border.LeftColor = System.Drawing.Color.Black
        Me.text_monthTotalDSE.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_monthTotalDSE.Border.RightColor = System.Drawing.Color.Black
        Me.text_monthTotalDSE.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_monthTotalDSE.Border.TopColor = System.Drawing.Color.Black
        Me.text_monthTotalDSE.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_monthTotalDSE.DataField = "MonthTotalDSE"
        Me.text_monthTotalDSE.Height = 0.1875!
        Me.text_monthTotalDSE.Left = 2.625!
        Me.text_monthTotalDSE.Name = "text_monthTotalDSE"
        Me.text_monthTotalDSE.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; background-color: WhiteSmo" & _
            "ke; font-size: 8.25pt; vertical-align: middle; "
        Me.text_monthTotalDSE.Text = Nothing
        Me.text_monthTotalDSE.Top = 0.0!
        Me.text_monthTotalDSE.Width = 1.8125!
        '
        'Month
        '
        Me.Month.DefaultValue = Nothing
        Me.Month.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Month.Formula = Nothing
        Me.Month.Name = "Month"
        Me.Month.Tag = Nothing
        '
        'Description
        '
        Me.Description.DefaultValue = Nothing
        Me.Description.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Description.Formula = Nothing
        Me.Description.Name = "Description"
        Me.Description.Tag = Nothing
        '
        'GroupHeader_Stock
        '
        Me.GroupHeader_Stock.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Stock})
        Me.GroupHeader_Stock.DataField = "Stock"
        Me.GroupHeader_Stock.Height = 0.188!
        Me.GroupHeader_Stock.Name = "GroupHeader_Stock"
        '
        'text_Stock
        '
        Me.text_Stock.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Stock.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Stock.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Stock.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Stock.Border.RightColor = System.Drawing.Color.Black
        Me.text_Stock.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Stock.Border.TopColor = System.Drawing.Color.Black
        Me.text_Stock.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Stock.DataField = "Stock"
        Me.text_Stock.Height = 0.1875!
        Me.text_Stock.Left = 0.0!
        Me.text_Stock.Name = "text_Stock"
        Me.text_Stock.Style = "background-color: WhiteSmoke; font-size: 8pt; vertical-align: middle; "
        Me.text_Stock.Text = Nothing
        Me.text_Stock.Top = 0.0!
        Me.text_Stock.Width = 1.5625!
        '
        'GroupFooter_Stock
        '
        Me.GroupFooter_Stock.Height = 0.0!
        Me.GroupFooter_Stock.Name = "GroupFooter_Stock"
        Me.GroupFooter_Stock.Visible = False
        '
        'Stock
        '
        Me.Stock.DefaultValue = Nothing
        Me.Stock.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Stock.Formula = Nothing
        Me.Stock.Name = "Stock"
        Me.Stock.Tag = Nothing
        '
        'MonthTotalDSE
        '
        Me.MonthTotalDSE.DefaultValue = Nothing
        Me.MonthTotalDSE.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.MonthTotalDSE.Formula = Nothing
        Me.MonthTotalDSE.Name = "MonthTotalDSE"
        Me.MonthTotalDSE.Tag = Nothing
        '
        'MonthTotalBiomasRequired
        '
        Me.MonthTotalBiomasRequired.DefaultValue = Nothing
        Me.MonthTotalBiomasRequired.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.MonthTotalBiomasRequired.Formula = Nothing
        Me.MonthTotalBiomasRequired.Name = "MonthTotalBiomasRequired"
        Me.MonthTotalBiomasRequired.Tag = Nothing
        '
        'MonthTotal
        '
        Me.MonthTotal.DefaultValue = Nothing
        Me.MonthTotal.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.MonthTotal.Formula = Nothing
        Me.MonthTotal.Name = "MonthTotal"
        Me.MonthTotal.Tag = Nothing
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Height = 0.0!
        Me.ReportHeader1.Name = "ReportHeader1"
        Me.ReportHeader1.Visible = False
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.label_total, Me.text_totalBiomasRequired})
        Me.ReportFooter1.Height = 0.28125!
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'label_total
        '
        Me.label_total.Border.BottomColor = System.Drawing.Color.Black
        Me.label_total.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_total.Border.LeftColor = System.Drawing.Color.Black
        Me.label_total.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_total.Border.RightColor = System.Drawing.Color.Black
        Me.label_total.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_total.Border.TopColor = System.Drawing.Color.Black
        Me.label_total.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_total.Height = 0.1875!
        Me.label_total.HyperLink = Nothing
        Me.label_total.Left = 1.4375!
        Me.label_total.Name = "label_total"
        Me.label_total.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 9pt; "
        Me.label_total.Text = "Total Biomass Required  (kg/ha): "
        Me.label_total.Top = 0.0625!
        Me.label_total.Width = 3.0!
        '
        'text_totalBiomasRequired
        '
        Me.text_totalBiomasRequired.Border.BottomColor = System.Drawing.Color.Black
        Me.text_totalBiomasRequired.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_totalBiomasRequired.Border.LeftColor = System.Drawing.Color.Black
        Me.text_totalBiomasRequired.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_totalBiomasRequired.Border.RightColor = System.Drawing.Color.Black
        Me.text_totalBiomasRequired.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_totalBiomasRequired.Border.TopColor = System.Drawing.Color.Black
        Me.text_totalBiomasRequired.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_totalBiomasRequired.Height = 0.1875!
        Me.text_totalBiomasRequired.Left = 4.5!
        Me.text_totalBiomasRequired.Name = "text_totalBiomasRequired"
        Me.text_totalBiomasRequired.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9pt; vertical-" & _
            "align: middle; "
        Me.text_totalBiomasRequired.Text = Nothing
        Me.text_totalBiomasRequired.Top = 0.0625!
        Me.text_totalBiomasRequired.Width = 2.0!
        '
        'rep_DSELinkMonth
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Month)
        Me.CalculatedFields.Add(Me.Description)
        Me.CalculatedFields.Add(Me.Stock)
        Me.CalculatedFields.Add(Me.MonthTotalDSE)
        Me.CalculatedFields.Add(Me.MonthTotalBiomasRequired)
        Me.CalculatedFields.Add(Me.MonthTotal)
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.GroupHeader_Month)
        Me.Sections.Add(Me.GroupHeader_Stock)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter_Stock)
        Me.Sections.Add(Me.GroupFooter_Month)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: no" & _
                    "rmal; font-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style:" & _
                    " italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Month, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_monthTotalBiomasRequired, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_monthTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_monthTotalDSE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Stock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_total, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_totalBiomasRequired, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents text_Description As DataDynamics.ActiveReports.TextBox
    Friend WithEvents GroupHeader_Month As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents text_Month As DataDynamics.ActiveReports.TextBox
    Friend WithEvents GroupFooter_Month As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents Month As DataDynamics.ActiveReports.Field
    Friend WithEvents Field1 As DataDynamics.ActiveReports.Field
    Friend WithEvents Description As DataDynamics.ActiveReports.Field
    Friend WithEvents GroupHeader_Stock As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents GroupFooter_Stock As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents Stock As DataDynamics.ActiveReports.Field
    Private WithEvents text_Stock As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_monthTotalBiomasRequired As DataDynamics.ActiveReports.TextBox
    Friend WithEvents label_monthTotal As DataDynamics.ActiveReports.Label
    Private WithEvents text_monthTotalDSE As DataDynamics.ActiveReports.TextBox
    Friend WithEvents MonthTotalDSE As DataDynamics.ActiveReports.Field
    Friend WithEvents Field2 As DataDynamics.ActiveReports.Field
    Friend WithEvents MonthTotalBiomasRequired As DataDynamics.ActiveReports.Field
    Friend WithEvents MonthTotal As DataDynamics.ActiveReports.Field
    Friend WithEvents ReportHeader1 As DataDynamics.ActiveReports.ReportHeader
    Friend WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter
    Friend WithEvents label_total As DataDynamics.ActiveReports.Label
    Private WithEvents text_totalBiomasRequired As DataDynamics.ActiveReports.TextBox
End Class
