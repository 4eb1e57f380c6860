Partial Public Class rptNutrientBalanceLinkFertilizer
    Inherits DataDynamics.ActiveReports.ActiveReport3

    'Required by the Visual Designer
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Fertilizer As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Rate As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Units As DataDynamics.ActiveReports.TextBox
    Private WithEvents field_Fertilizer As DataDynamics.ActiveReports.Field
    Private WithEvents field_Rate As DataDynamics.ActiveReports.Field
    Private WithEvents field_Units As DataDynamics.ActiveReports.Field

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptNutrientBalanceLinkFertilizer))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_Fertilizer = New DataDynamics.ActiveReports.TextBox
        Me.text_Rate = New DataDynamics.ActiveReports.TextBox
        Me.text_Units = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.field_Fertilizer = New DataDynamics.ActiveReports.Field
        Me.field_Rate = New DataDynamics.ActiveReports.Field
        Me.field_Units = New DataDynamics.ActiveReports.Field
        CType(Me.text_Fertilizer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Rate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Units, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Fertilizer, Me.text_Rate, Me.text_Units})
        Me.Detail.Height = 0.188!
        Me.Detail.Name = "Detail"
        '
        'text_Fertilizer
        '
        Me.text_Fertilizer.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Fertilizer.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Fertilizer.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Fertilizer.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Fertilizer.DataField = "field_Fertilizer"
        Me.text_Fertilizer.DistinctField = Nothing
        Me.text_Fertilizer.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.text_Fertilizer.Location = CType(resources.GetObject("text_Fertilizer.Location"), System.Drawing.PointF)
        Me.text_Fertilizer.Name = "text_Fertilizer"
        Me.text_Fertilizer.OutputFormat = Nothing
        Me.text_Fertilizer.Size = CType(resources.GetObject("text_Fertilizer.Size"), System.Drawing.SizeF)
        Me.text_Fertilizer.Text = Nothing
        '
        'text_Rate
        '
        Me.text_Rate.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.text_Rate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Rate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Rate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Rate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Rate.DataField = "field_Rate"
        Me.text_Rate.DistinctField = Nothing
        Me.text_Rate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.text_Rate.Location = CType(resources.GetObject("text_Rate.Location"), System.Drawing.PointF)
        Me.text_Rate.Name = "text_Rate"
        Me.text_Rate.OutputFormat = Nothing
        Me.text_Rate.Size = CType(resources.GetObject("text_Rate.Size"), System.Drawing.SizeF)
        Me.text_Rate.Text = Nothing
        '
        'text_Units
        '
        Me.text_Units.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Units.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Units.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Units.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Units.DataField = "field_Units"
        Me.text_Units.DistinctField = Nothing
        Me.text_Units.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.text_Units.Location = CType(resources.GetObject("text_Units.Location"), System.Drawing.PointF)
        Me.text_Units.Name = "text_Units"
        Me.text_Units.OutputFormat = Nothing
        Me.text_Units.Size = CType(resources.GetObject("text_Units.Size"), System.Drawing.SizeF)
        Me.text_Units.Text = Nothing
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Label2, Me.Label3, Me.Label4})
        Me.ReportHeader.Height = 0.3645833!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.SizeF)
        Me.Label1.Text = "Fertlizers Applied"
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.SizeF)
        Me.Label2.Text = "Fertilizer"
        '
        'Label3
        '
        Me.Label3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.SizeF)
        Me.Label3.Text = "Rate"
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = CType(resources.GetObject("Label4.Size"), System.Drawing.SizeF)
        Me.Label4.Text = "Units"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.Visible = False
        '
        'field_Fertilizer
        '
        Me.field_Fertilizer.DefaultValue = Nothing
        Me.field_Fertilizer.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.field_Fertilizer.Formula = Nothing
        Me.field_Fertilizer.Name = "field_Fertilizer"
        Me.field_Fertilizer.Tag = Nothing
        '
        'field_Rate
        '
        Me.field_Rate.DefaultValue = Nothing
        Me.field_Rate.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.field_Rate.Formula = Nothing
        Me.field_Rate.Name = "field_Rate"
        Me.field_Rate.Tag = Nothing
        '
        'field_Units
        '
        Me.field_Units.DefaultValue = Nothing
        Me.field_Units.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.field_Units.Formula = Nothing
        Me.field_Units.Name = "field_Units"
        Me.field_Units.Tag = Nothing
        '
        'rptNutrientBalanceLinkFertilizer
        '
        Me.CalculatedFields.Add(Me.field_Fertilizer)
        Me.CalculatedFields.Add(Me.field_Rate)
        Me.CalculatedFields.Add(Me.field_Units)
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.text_Fertilizer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Rate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Units, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
