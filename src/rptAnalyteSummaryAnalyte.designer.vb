Partial Public Class rptAnalyteSummaryAnalyte
  Inherits DataDynamics.ActiveReports.ActiveReport3

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
    End If
    MyBase.Dispose(disposing)
  End Sub

  Private WithEvents Detail As DataDynamics.ActiveReports.Detail
  Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
  Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
  Private WithEvents label_item As DataDynamics.ActiveReports.Label
  Private WithEvents text_Item As DataDynamics.ActiveReports.TextBox
  Private WithEvents Item As DataDynamics.ActiveReports.Field
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptAnalyteSummaryAnalyte))
    Me.Detail = New DataDynamics.ActiveReports.Detail
    Me.text_Item = New DataDynamics.ActiveReports.TextBox
    Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
    Me.label_item = New DataDynamics.ActiveReports.Label
    Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
    Me.Item = New DataDynamics.ActiveReports.Field
    CType(Me.text_Item, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.label_item, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Detail
    '
    Me.Detail.ColumnSpacing = 0.0!
    Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Item})
    Me.Detail.Height = 0.15625!
    Me.Detail.Name = "Detail"
    '
    'text_Item
    '
    Me.text_Item.Border.BottomColor = System.Drawing.Color.Black
    Me.text_Item.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
    Me.text_Item.Border.LeftColor = System.Drawing.Color.Black
    Me.text_Item.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
    Me.text_Item.Border.RightColor = System.Drawing.Color.Black
    Me.text_Item.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
    Me.text_Item.Border.TopColor = System.Drawing.Color.Black
    Me.text_Item.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
    Me.text_Item.DataField = "Item"
    Me.text_Item.Height = 0.15625!
    Me.text_Item.Left = 0!
    Me.text_Item.Name = "text_Item"
    Me.text_Item.Style = "font-size: 8pt; "
    Me.text_Item.Text = Nothing
    Me.text_Item.Top = 0!
    Me.text_Item.Width = 2.0!
    '
    'ReportHeader
    '
    Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.label_item})
    Me.ReportHeader.Height = 0.4!
    Me.ReportHeader.Name = "ReportHeader"
    '
    'label_item
    '
    Me.label_item.Border.BottomColor = System.Drawing.Color.Black
    Me.label_item.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.label_item.Border.LeftColor = System.Drawing.Color.Black
    Me.label_item.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.label_item.Border.RightColor = System.Drawing.Color.Black
    Me.label_item.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.label_item.Border.TopColor = System.Drawing.Color.Black
    Me.label_item.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.label_item.Height = 0.2!
    Me.label_item.HyperLink = Nothing
    Me.label_item.Left = 0!
    Me.label_item.Name = "label_item"
    Me.label_item.Style = "ddo-char-set: 0; text-align: left; font-weight: bold; font-size: 8pt; "
    Me.label_item.Text = ""
    Me.label_item.Top = 0.2!
    Me.label_item.Width = 2.0!
    '
    'ReportFooter
    '
    Me.ReportFooter.Height = 0.0!
    Me.ReportFooter.Name = "ReportFooter"
    '
    'Item
    '
    Me.Item.DefaultValue = Nothing
    Me.Item.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.UnboundField
    Me.Item.Formula = Nothing
    Me.Item.Name = "Item"
    Me.Item.Tag = Nothing
    '
    'rptAnalyteSummaryAnalyte
    '
    Me.MasterReport = False
    Me.CalculatedFields.Add(Me.Item)
    Me.PageSettings.PaperHeight = 11.0!
    Me.PageSettings.PaperWidth = 8.5!
    Me.Sections.Add(Me.ReportHeader)
    Me.Sections.Add(Me.Detail)
    Me.Sections.Add(Me.ReportFooter)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & "l; font-size: 10pt; color: Black; ", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & "lic; ", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
    CType(Me.text_Item, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.label_item, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub

End Class
