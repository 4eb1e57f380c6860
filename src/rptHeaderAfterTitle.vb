Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toc

''' <summary>
''' Header subreport printed below the report title. It loads the farm, paddock and contact from the
''' recommendation's first evaluation when the report starts.
''' </summary>
Public Class rptHeaderAfterTitle
    Inherits DataDynamics.ActiveReports.ActiveReport3
    ''' <summary>
    ''' Set only by the constructor and read in ReportStart, which takes evaluation 0 from its
    ''' collection for every field on the header.
    ''' </summary>
    Dim m_localRecommendation As Recommendation.localRecommendation = Nothing
    ''' <summary>
    ''' Kept in a field until ReportStart, because InitializeComponent runs after it is stored and
    ''' sets PrintWidth to 9, which would overwrite any earlier assignment.
    ''' </summary>
    Dim m_printWidth As Single = 0

#Region " ActiveReports  Designer generated code "

    ''' <summary>
    ''' Both arguments are only stored here; nothing is loaded from the data layer until ReportStart
    ''' fires.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal parentPrintWidth As Single)
        MyBase.New()

        'This call is required by the ActiveReports Designer.
        '
        'The form layout and code in InitializeComponent
        'may be maintained using the ActiveReports Designer.
        '
        'Modifications to code within InitializeComponent
        'may result in unexpected behavior or loss of
        'code within the Designer.
        '
        m_localRecommendation = localRecommendation
        m_printWidth = parentPrintWidth

        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' InitializeComponent gives the page header and footer zero height, so only Detail takes space
    ''' when this report prints.
    ''' </summary>
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    ''' <summary>
    ''' The Label fields hold fixed captions, while each txt field gets its text in ReportStart.
    ''' </summary>
    Private Label1 As DataDynamics.ActiveReports.Label
    Private txtReportDate As DataDynamics.ActiveReports.TextBox
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private txtTradingName As DataDynamics.ActiveReports.TextBox
    Private txtRALTEVIAAccountNo As DataDynamics.ActiveReports.TextBox
    Private txtContact As DataDynamics.ActiveReports.TextBox
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Label7 As DataDynamics.ActiveReports.Label
    Private txtFarmName As DataDynamics.ActiveReports.TextBox
    Private txtPaddockName As DataDynamics.ActiveReports.TextBox
    Private txtPaddockArea As DataDynamics.ActiveReports.TextBox
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptHeaderAfterTitle))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.txtReportDate = New DataDynamics.ActiveReports.TextBox
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.txtTradingName = New DataDynamics.ActiveReports.TextBox
        Me.txtRALTEVIAAccountNo = New DataDynamics.ActiveReports.TextBox
        Me.txtContact = New DataDynamics.ActiveReports.TextBox
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.txtFarmName = New DataDynamics.ActiveReports.TextBox
        Me.txtPaddockName = New DataDynamics.ActiveReports.TextBox
        Me.txtPaddockArea = New DataDynamics.ActiveReports.TextBox
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRALTEVIAAccountNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFarmName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaddockName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaddockArea, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.txtReportDate, Me.Label2, Me.Label3, Me.Label4, Me.txtTradingName, Me.txtRALTEVIAAccountNo, Me.txtContact, Me.Label5, Me.Label6, Me.Label7, Me.txtFarmName, Me.txtPaddockName, Me.txtPaddockArea})
        Me.Detail.Height = 1.21875!
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0
        Me.PageFooter.Name = "PageFooter"
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.SizeF)
        Me.Label1.Text = "Date:"
        '
        'txtReportDate
        '
        Me.txtReportDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportDate.DataField = "ReportDate"
        Me.txtReportDate.DistinctField = Nothing
        Me.txtReportDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtReportDate.Location = CType(resources.GetObject("txtReportDate.Location"), System.Drawing.PointF)
        Me.txtReportDate.Name = "txtReportDate"
        Me.txtReportDate.OutputFormat = Nothing
        Me.txtReportDate.Size = CType(resources.GetObject("txtReportDate.Size"), System.Drawing.SizeF)
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.SizeF)
        Me.Label2.Text = "Trading Name:"
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.SizeF)
        Me.Label3.Text = "RALTEVIA Account No.:"
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = CType(resources.GetObject("Label4.Size"), System.Drawing.SizeF)
        Me.Label4.Text = "Contact:"
        '
        'txtTradingName
        '
        Me.txtTradingName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTradingName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTradingName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTradingName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTradingName.DistinctField = Nothing
        Me.txtTradingName.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTradingName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTradingName.Location = CType(resources.GetObject("txtTradingName.Location"), System.Drawing.PointF)
        Me.txtTradingName.Name = "txtTradingName"
        Me.txtTradingName.OutputFormat = Nothing
        Me.txtTradingName.Size = CType(resources.GetObject("txtTradingName.Size"), System.Drawing.SizeF)
        '
        'txtRALTEVIAAccountNo
        '
        Me.txtRALTEVIAAccountNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRALTEVIAAccountNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRALTEVIAAccountNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRALTEVIAAccountNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRALTEVIAAccountNo.DistinctField = Nothing
        Me.txtRALTEVIAAccountNo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRALTEVIAAccountNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRALTEVIAAccountNo.Location = CType(resources.GetObject("txtRALTEVIAAccountNo.Location"), System.Drawing.PointF)
        Me.txtRALTEVIAAccountNo.Name = "txtRALTEVIAAccountNo"
        Me.txtRALTEVIAAccountNo.OutputFormat = Nothing
        Me.txtRALTEVIAAccountNo.Size = CType(resources.GetObject("txtRALTEVIAAccountNo.Size"), System.Drawing.SizeF)
        '
        'txtContact
        '
        Me.txtContact.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtContact.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtContact.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtContact.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtContact.DistinctField = Nothing
        Me.txtContact.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContact.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtContact.Location = CType(resources.GetObject("txtContact.Location"), System.Drawing.PointF)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.OutputFormat = Nothing
        Me.txtContact.Size = CType(resources.GetObject("txtContact.Size"), System.Drawing.SizeF)
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = CType(resources.GetObject("Label5.Size"), System.Drawing.SizeF)
        Me.Label5.Text = "Farm Name:"
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.HyperLink = Nothing
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = CType(resources.GetObject("Label6.Size"), System.Drawing.SizeF)
        Me.Label6.Text = "Paddock Name:"
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.HyperLink = Nothing
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = CType(resources.GetObject("Label7.Size"), System.Drawing.SizeF)
        Me.Label7.Text = "Paddock Area (ha):"
        '
        'txtFarmName
        '
        Me.txtFarmName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtFarmName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtFarmName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtFarmName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtFarmName.DistinctField = Nothing
        Me.txtFarmName.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFarmName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtFarmName.Location = CType(resources.GetObject("txtFarmName.Location"), System.Drawing.PointF)
        Me.txtFarmName.Name = "txtFarmName"
        Me.txtFarmName.OutputFormat = Nothing
        Me.txtFarmName.Size = CType(resources.GetObject("txtFarmName.Size"), System.Drawing.SizeF)
        '
        'txtPaddockName
        '
        Me.txtPaddockName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockName.DistinctField = Nothing
        Me.txtPaddockName.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaddockName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPaddockName.Location = CType(resources.GetObject("txtPaddockName.Location"), System.Drawing.PointF)
        Me.txtPaddockName.Name = "txtPaddockName"
        Me.txtPaddockName.OutputFormat = Nothing
        Me.txtPaddockName.Size = CType(resources.GetObject("txtPaddockName.Size"), System.Drawing.SizeF)
        '
        'txtPaddockArea
        '
        Me.txtPaddockArea.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockArea.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockArea.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockArea.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockArea.DistinctField = Nothing
        Me.txtPaddockArea.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaddockArea.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPaddockArea.Location = CType(resources.GetObject("txtPaddockArea.Location"), System.Drawing.PointF)
        Me.txtPaddockArea.Name = "txtPaddockArea"
        Me.txtPaddockArea.OutputFormat = Nothing
        Me.txtPaddockArea.Size = CType(resources.GetObject("txtPaddockArea.Size"), System.Drawing.SizeF)
        '
        'rptHeaderAfterTitle
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69306!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; fo" & _
                    "nt-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0," & _
                    "0); background-repeat: inherit; background-attachment: inherit; opacity: inherit" & _
                    "; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertica" & _
                    "l-align: inherit; text-transform: inherit; text-align: inherit; text-indent: inh" & _
                    "erit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-cha" & _
                    "r-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold;" & _
                    " font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight:" & _
                    " bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold;" & _
                    " font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRALTEVIAAccountNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFarmName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaddockName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaddockArea, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Loads records by following IDs upward from the paddock section to the farm, then fills each
    ''' of the seven text boxes from them.
    ''' </summary>
    Private Sub rptHeaderAfterTitle_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        ' Replaces the 9 inch design width with the parent's width, so the header spans the parent
        ' report.
        Me.PrintWidth = m_printWidth
        ' Only the first evaluation's paddock section drives the whole header.
        Dim paddockSection As Data.PaddockSection = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection
        Dim managementZone As New Data.ManagementZone
        ' Each load needs the ID read from the previous record, so the order must stay zone, then
        ' paddock, then farm.
        managementZone.loadDetail(Data.EditModes.Edit, paddockSection.ManagementZoneID)
        Dim paddock As New Data.Paddock
        paddock.loadDetail(Data.EditModes.Edit, managementZone.PaddockID)
        Dim farm As New Data.Farm
        farm.loadDetail(Data.EditModes.Edit, paddock.FarmID)

        ' Uses the print time, not a date stored on the recommendation.
        txtReportDate.Text = Format(Now, "dd MMM yyyy")
        ' Trading name and farm name both take FarmName, so the two boxes always show the same
        ' text.
        txtTradingName.Text = farm.FarmName

        ' Cleared first so the account number stays blank when any link in the chain below is
        ' missing.
        txtRALTEVIAAccountNo.Text = ""
        ' AndAlso stops at the first Nothing, so the deeper members are read only when every link
        ' before them exists.
        If Not m_localRecommendation Is Nothing AndAlso _
                Not m_localRecommendation.localRecommendationEvaluationCollection Is Nothing AndAlso _
                Not m_localRecommendation.localRecommendationEvaluationCollection(0) Is Nothing AndAlso _
                Not m_localRecommendation.localRecommendationEvaluationCollection(0).LabTestGroup Is Nothing AndAlso _
                Not m_localRecommendation.localRecommendationEvaluationCollection(0).LabTestGroup.LabTestGroupRALTEVIA Is Nothing Then
            txtRALTEVIAAccountNo.Text = m_localRecommendation.localRecommendationEvaluationCollection(0).LabTestGroup.LabTestGroupRALTEVIA.growerAccount
        End If

        ' Joins first name and surname with one space; when both are empty the box holds just that
        ' space.
        txtContact.Text = farm.Contact.FirstName & " " & farm.Contact.Surname

        txtFarmName.Text = farm.FarmName
        txtPaddockName.Text = paddock.PaddockName
        ' The area is converted with 0 as the second argument, and a result of 0 takes the "not
        ' provided" branch below.
        Dim dblArea As Decimal = Data.DataUtil.convDecimal(paddock.Area, 0)
        ' An area of zero prints as "not provided", not as 0.
        If dblArea = 0 Then
            txtPaddockArea.Text = "not provided"
        Else
            ' The choice of format comes from the current user's licence, read from a global, not
            ' from the recommendation or the paddock.
            If modMain.g_currentUserLicenceDetail.ShowRALTEVIA() Then

                ' Rounded to whole hectares for this licence, so 12.4 prints "12" and 12.6 prints
                ' "13".
                txtPaddockArea.Text = dblArea.ToString("0")
            Else
                ' Otherwise the decimal prints unrounded.
                txtPaddockArea.Text = dblArea.ToString
            End If
        End If
    End Sub

End Class
