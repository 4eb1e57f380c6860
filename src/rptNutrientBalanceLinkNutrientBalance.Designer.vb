Partial Class rptNutrientBalanceLinkNutrientBalance
    Inherits DataDynamics.ActiveReports.ActiveReport3

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private WithEvents text_Item As DataDynamics.ActiveReports.TextBox
    Private WithEvents field_Item As DataDynamics.ActiveReports.Field
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptNutrientBalanceLinkNutrientBalance))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_Item = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.field_Item = New DataDynamics.ActiveReports.Field
        CType(Me.text_Item, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Item})
        Me.Detail.Height = 0.188!
        Me.Detail.Name = "Detail"
        '
        'text_Item
        '
        Me.text_Item.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Item.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Item.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Item.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Item.DataField = "field_Item"
        Me.text_Item.DistinctField = Nothing
        Me.text_Item.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.text_Item.Location = CType(resources.GetObject("text_Item.Location"), System.Drawing.PointF)
        Me.text_Item.Name = "text_Item"
        Me.text_Item.OutputFormat = Nothing
        Me.text_Item.Size = CType(resources.GetObject("text_Item.Size"), System.Drawing.SizeF)
        Me.text_Item.Text = Nothing
        '
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.188!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.Visible = False
        '
        'field_Item
        '
        Me.field_Item.DefaultValue = Nothing
        Me.field_Item.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.field_Item.Formula = Nothing
        Me.field_Item.Name = "field_Item"
        Me.field_Item.Tag = Nothing
        '
        'rptNutrientBalanceLinkNutrientBalance
        '
        Me.CalculatedFields.Add(Me.field_Item)
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.text_Item, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
