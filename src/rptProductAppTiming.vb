' An ActiveReports subreport that lays out a recommendation's products as a table: three caption
' columns (product, application, timing), one rate column per evaluation in m_localRecommendation,
' and a final total column. The constructor fixes the column count from the evaluation count.
' ReportStart then places the caption columns in a licence-dependent order, splits the remaining
' print width among the rate and total columns, adds a rate text box and an overlapping check box
' per evaluation, and builds every ReportRow through SetupDataCollection. DataInitialize declares
' fields whose names match those controls' DataField values. FetchData copies one ReportRow per
' call into the fields and into m_reportRow, which Detail_Format reads to restyle the shared
' detail controls. Rows come in this order: ordinary blends, then test-type blends as check-box
' rows, then the optional nutrient rows.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class rptProductAppTiming
Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private label_Column1 As DataDynamics.ActiveReports.Label
    Private label_Column2 As DataDynamics.ActiveReports.Label
    Private label_Column3 As DataDynamics.ActiveReports.Label
    Private label_Rate As DataDynamics.ActiveReports.Label
    Private label_Kilograms As DataDynamics.ActiveReports.Label
    Private text_Column1 As DataDynamics.ActiveReports.TextBox
    Private text_Column2 As DataDynamics.ActiveReports.TextBox
    Private text_Column3 As DataDynamics.ActiveReports.TextBox
    Private text_Kilograms As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' Combined with a column index this gives the field names "Rate0", "Rate1" and so on;
    ''' DataInitialize, AddField and FetchData must all build the same names.
    ''' </summary>
    Private Const c_fieldRate As String = "Rate"
    Private Const c_fieldSelected As String = "Selected"
    Private Const c_prefixText As String = "text_"
    ''' <summary>
    ''' Joined with c_fieldSelected and an index it gives "check_Selected0" and so on, which must
    ''' equal the names AddField gives its check boxes, because Detail_Format looks them up by name.
    ''' </summary>
    Private Const c_prefixCheckBox As String = "check_"

    ''' <summary>
    ''' Each of these three is both a field name and, uppercased by LabelColumns, a header text.
    ''' </summary>
    Private Const c_product As String = "Product"
    Private Const c_application As String = "Application"
    Private Const c_timing As String = "Timing"

    ''' <summary>
    ''' Holds the evaluations (one rate column each), the blends and the nutrient table that
    ''' SetupDataCollection turns into rows.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    Private m_labTestCt As Integer   ' Lab samples taken for this paddock
    Private m_colCt As Integer    ' Total columns to display
    Private m_dtAnalyteStatus As DataTable

    ''' <summary>
    ''' Filled once in ReportStart and then walked one row per FetchData call.
    ''' </summary>
    Private m_reportRowCollection As ReportRowCollection
    ''' <summary>
    ''' The row most recently fetched; Detail_Format formats from it, and it is Nothing once the
    ''' rows are used up.
    ''' </summary>
    Private m_reportRow As ReportRow

    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' Supplied by the constructor and written over the designer's PrintWidth of 9 in ReportStart.
    ''' </summary>
    Private m_printWidth As Single = 0   ' Printing width of the area
    Private m_controlWidth As Double = 0   ' Total space alloted to a control
    Private m_normalSize As Single  ' Sets Normal cell's size
    Private m_titleSize As Single   ' Sets Title prder header's font size

    Private m_dataUtil As Data.DataUtil = New Data.DataUtil

#Region "ActiveReports Designer generated code"
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptProductAppTiming))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_Column1 = New DataDynamics.ActiveReports.TextBox
        Me.text_Column2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Column3 = New DataDynamics.ActiveReports.TextBox
        Me.text_Kilograms = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.label_Column1 = New DataDynamics.ActiveReports.Label
        Me.label_Column2 = New DataDynamics.ActiveReports.Label
        Me.label_Column3 = New DataDynamics.ActiveReports.Label
        Me.label_Rate = New DataDynamics.ActiveReports.Label
        Me.label_Kilograms = New DataDynamics.ActiveReports.Label
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.text_Column1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Column2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Column3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Kilograms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Column1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Column2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Column3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Rate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Kilograms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Column1, Me.text_Column2, Me.text_Column3, Me.text_Kilograms})
        Me.Detail.Height = 0.21875!
        Me.Detail.Name = "Detail"
        '
        'text_Column1
        '
        Me.text_Column1.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Column1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column1.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Column1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column1.Border.RightColor = System.Drawing.Color.Black
        Me.text_Column1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column1.Border.TopColor = System.Drawing.Color.Black
        Me.text_Column1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column1.Height = 0.21875!
        Me.text_Column1.Left = 0.0!
        Me.text_Column1.Name = "text_Column1"
        Me.text_Column1.Style = "ddo-char-set: 1; font-weight: normal; font-size: 8.25pt; vertical-align: middle;" & _
            " "
        Me.text_Column1.Text = Nothing
        Me.text_Column1.Top = 0.0!
        Me.text_Column1.Width = 1.33!
        '
        'text_Column2
        '
        Me.text_Column2.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Column2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column2.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Column2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column2.Border.RightColor = System.Drawing.Color.Black
        Me.text_Column2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column2.Border.TopColor = System.Drawing.Color.Black
        Me.text_Column2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column2.Height = 0.21875!
        Me.text_Column2.Left = 1.375!
        Me.text_Column2.Name = "text_Column2"
        Me.text_Column2.Style = "ddo-char-set: 0; font-size: 8.25pt; vertical-align: middle; "
        Me.text_Column2.Text = Nothing
        Me.text_Column2.Top = 0.0!
        Me.text_Column2.Width = 1.33!
        '
        'text_Column3
        '
        Me.text_Column3.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Column3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column3.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Column3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column3.Border.RightColor = System.Drawing.Color.Black
        Me.text_Column3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column3.Border.TopColor = System.Drawing.Color.Black
        Me.text_Column3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Column3.Height = 0.21875!
        Me.text_Column3.Left = 2.6875!
        Me.text_Column3.Name = "text_Column3"
        Me.text_Column3.Style = "ddo-char-set: 0; font-size: 8.25pt; vertical-align: middle; "
        Me.text_Column3.Text = Nothing
        Me.text_Column3.Top = 0.0!
        Me.text_Column3.Width = 1.33!
        '
        'text_Kilograms
        '
        Me.text_Kilograms.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Kilograms.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Kilograms.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Kilograms.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Kilograms.Border.RightColor = System.Drawing.Color.Black
        Me.text_Kilograms.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Kilograms.Border.TopColor = System.Drawing.Color.Black
        Me.text_Kilograms.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Kilograms.DataField = "Kilograms"
        Me.text_Kilograms.Height = 0.21875!
        Me.text_Kilograms.Left = 6.0!
        Me.text_Kilograms.Name = "text_Kilograms"
        Me.text_Kilograms.Style = "ddo-char-set: 0; text-align: center; font-size: 8.25pt; vertical-align: middle; "
        Me.text_Kilograms.Text = Nothing
        Me.text_Kilograms.Top = 0.0!
        Me.text_Kilograms.Width = 1.0!
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.label_Column1, Me.label_Column2, Me.label_Column3, Me.label_Rate, Me.label_Kilograms})
        Me.ReportHeader.Height = 0.1979167!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'label_Column1
        '
        Me.label_Column1.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Column1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column1.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Column1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column1.Border.RightColor = System.Drawing.Color.Black
        Me.label_Column1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column1.Border.TopColor = System.Drawing.Color.Black
        Me.label_Column1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column1.Height = 0.2!
        Me.label_Column1.HyperLink = Nothing
        Me.label_Column1.Left = 0.0!
        Me.label_Column1.Name = "label_Column1"
        Me.label_Column1.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.label_Column1.Text = "Column1"
        Me.label_Column1.Top = 0.0!
        Me.label_Column1.Width = 1.33!
        '
        'label_Column2
        '
        Me.label_Column2.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Column2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column2.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Column2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column2.Border.RightColor = System.Drawing.Color.Black
        Me.label_Column2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column2.Border.TopColor = System.Drawing.Color.Black
        Me.label_Column2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column2.Height = 0.2!
        Me.label_Column2.HyperLink = Nothing
        Me.label_Column2.Left = 1.33!
        Me.label_Column2.Name = "label_Column2"
        Me.label_Column2.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.label_Column2.Text = "Column2"
        Me.label_Column2.Top = 0.0!
        Me.label_Column2.Width = 1.33!
        '
        'label_Column3
        '
        Me.label_Column3.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Column3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column3.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Column3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column3.Border.RightColor = System.Drawing.Color.Black
        Me.label_Column3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column3.Border.TopColor = System.Drawing.Color.Black
        Me.label_Column3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Column3.Height = 0.2!
        Me.label_Column3.HyperLink = Nothing
        Me.label_Column3.Left = 2.66!
        Me.label_Column3.Name = "label_Column3"
        Me.label_Column3.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.label_Column3.Text = "Column3"
        Me.label_Column3.Top = 0.0!
        Me.label_Column3.Width = 1.33!
        '
        'label_Rate
        '
        Me.label_Rate.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Rate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Rate.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Rate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Rate.Border.RightColor = System.Drawing.Color.Black
        Me.label_Rate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Rate.Border.TopColor = System.Drawing.Color.Black
        Me.label_Rate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Rate.Height = 0.2!
        Me.label_Rate.HyperLink = Nothing
        Me.label_Rate.Left = 4.114583!
        Me.label_Rate.Name = "label_Rate"
        Me.label_Rate.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.label_Rate.Text = "RATE"
        Me.label_Rate.Top = 0.0!
        Me.label_Rate.Width = 1.0!
        '
        'label_Kilograms
        '
        Me.label_Kilograms.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Kilograms.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Kilograms.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Kilograms.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Kilograms.Border.RightColor = System.Drawing.Color.Black
        Me.label_Kilograms.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Kilograms.Border.TopColor = System.Drawing.Color.Black
        Me.label_Kilograms.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Kilograms.Height = 0.2!
        Me.label_Kilograms.HyperLink = Nothing
        Me.label_Kilograms.Left = 5.989583!
        Me.label_Kilograms.Name = "label_Kilograms"
        Me.label_Kilograms.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.label_Kilograms.Text = ""
        Me.label_Kilograms.Top = 0.0!
        Me.label_Kilograms.Width = 1.0!
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0625!
        Me.PageFooter.Name = "PageFooter"
        '
        'rptProductAppTiming
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bo" & _
                    "ld; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.text_Column1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Column2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Column3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Kilograms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Column1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Column2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Column3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Rate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Kilograms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' Only counts and parameters are captured here; all layout and row building waits for
    ''' ReportStart, after InitializeComponent has created the controls.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, ByVal parentPrintWidth As Single)

        Me.ReportHeader = Nothing
        Me.PageHeader = Nothing
        Me.Detail = Nothing
        Me.PageFooter = Nothing
        Me.ReportFooter = Nothing
        Me.label_Column1 = Nothing
        Me.label_Column2 = Nothing
        Me.label_Column3 = Nothing
        Me.label_Rate = Nothing
        Me.label_Kilograms = Nothing
        Me.text_Column1 = Nothing
        Me.text_Column2 = Nothing
        Me.text_Column3 = Nothing
        Me.text_Kilograms = Nothing

        m_localRecommendation = localRecommendation

        ' For three evaluations this gives m_labTestCt 3 and m_colCt 4, because the extra column
        ' holds the per-blend total shown in the Kilograms field.
        m_labTestCt = m_localRecommendation.localRecommendationEvaluationCollection.Count
        m_colCt = m_labTestCt + 1

        ' Rows are indexed 0 to m_labTestCt - 1 for rates and m_labTestCt for the total, so each
        ' row needs m_colCt cells.
        m_reportRowCollection = New ReportRowCollection(m_colCt)

        m_reportParameters = reportParameters
        m_printWidth = parentPrintWidth

        InitializeComponent()

    End Sub


    ' display setup
    Private Function addRow(ByVal captionProduct As String, ByVal captionApplication As String, ByVal captionTiming As String, ByVal displayNutrient As Boolean, ByVal checkBoxRow As Boolean, ByVal myUnit As String) As ReportRow

        Dim reportRow As ReportRow

        ' The collection creates the row with its cells, and only the caption, flag and unit
        ' values are filled in here; cell values are set later by SetupDataCollection.
        reportRow = m_reportRowCollection.addRow("", False)
        reportRow.captionProduct = captionProduct
        reportRow.captionApplication = captionApplication
        reportRow.captionTiming = captionTiming
        reportRow.displayNutrient = displayNutrient
        reportRow.checkBoxRow = checkBoxRow
        reportRow.Unit = myUnit

        Return reportRow

    End Function


    ''' <summary>
    ''' The order here matters: the fixed borders come first, then the caption columns, then the
    ''' shared column width, then the dynamic controls that depend on that width, and last the rows.
    ''' </summary>
    Private Sub rptProductAppTiming_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Dim leftPos As Single

        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        ' The designer sizes are read before Detail_Format starts replacing these fonts, so they
        ' always reflect the designer values.
        m_normalSize = Me.text_Column1.Font.Size
        m_titleSize = Me.label_Column1.Font.Size

        ' This runs before LabelColumns, so label_Rate.Left is taken from the designer position of
        ' label_Column3 (2.66 + 1.33 = 3.99). That equals where LabelColumns later puts the end of
        ' the third column, since every caption column uses the width 1.33.
        SetUpFixedControlsSizeBorder()

        Me.PrintWidth = m_printWidth

        leftPos = text_Column1.Left

        'this block controls the column header names according to the licence
        If g_currentUserLicenceDetail.ShowRALTEVIA Then

            ' With ShowRALTEVIA the first column is Product; otherwise it is Timing. FetchData
            ' writes nutrient captions into whichever field this makes the first column.
            LabelColumns(Me.label_Column1, Me.text_Column1, c_product, text_Column1.Width, leftPos)
            LabelColumns(Me.label_Column2, Me.text_Column2, c_application, text_Column1.Width, leftPos)
            LabelColumns(Me.label_Column3, Me.text_Column3, c_timing, text_Column1.Width, leftPos)

        Else

            LabelColumns(Me.label_Column1, Me.text_Column1, c_timing, text_Column1.Width, leftPos)
            LabelColumns(Me.label_Column2, Me.text_Column2, c_product, text_Column1.Width, leftPos)
            LabelColumns(Me.label_Column3, Me.text_Column3, c_application, text_Column1.Width, leftPos)

        End If

        ' After three columns of 1.33 starting at 0, leftPos is 3.99 before this small offset is
        ' added.
        leftPos += 0.00069444446!

        ' See how much space we have to set up the headers
        ' And set up Header fields
        m_controlWidth = (Me.PrintWidth - leftPos) / m_colCt - 0.020833334!
        ' The free width is split over m_colCt columns less a small gap. With PrintWidth 9,
        ' leftPos of about 3.9907 and 2 evaluations: (9 - 3.9907) / 3 - 0.0208 is about 1.649, so
        ' label_Rate spans 2 × 1.649 = 3.298.
        Me.label_Rate.Width = m_controlWidth * m_labTestCt
        Me.label_Kilograms.Left = Me.label_Rate.Left + Me.label_Rate.Width
        Me.label_Kilograms.Width = m_controlWidth
        ' The total's text box shares its header's left edge and width, so it sits under that
        ' header.
        Me.text_Kilograms.Left = Me.label_Kilograms.Left
        Me.text_Kilograms.Width = m_controlWidth

        ' And set up Detail fields
        SetUpHeaderAndDetailFields(m_controlWidth, leftPos)

        ' And set up dataCollection
        SetupDataCollection()
        ' Called only after SetupDataCollection has added every row, and before any FetchData
        ' call.
        m_reportRowCollection.initRow()

    End Sub

    ''' <summary>
    ''' Places a header label and its detail text box at the same left and width, binds the text box
    ''' to DataField, and shows the uppercased name (for example "TIMING") as the header.
    ''' </summary>
    Private Sub LabelColumns(ByVal Label As DataDynamics.ActiveReports.Label, ByVal Text As DataDynamics.ActiveReports.TextBox, _
    ByVal DataField As String, ByVal Width As Single, ByRef PosLeft As Single)

        Label.Left = PosLeft
        Label.Width = Width
        Text.Left = PosLeft
        Text.Width = Width
        Label.Text = DataField.ToUpper()
        Text.DataField = DataField
        ' PosLeft is ByRef, so each call moves the caller's leftPos to the right edge of the
        ' column just placed.
        PosLeft = PosLeft + Width

    End Sub

    ''' <summary>
    ''' For 2 evaluations this adds Product, Application, Timing, Kilograms, Rate0, Selected0, Rate1
    ''' and Selected1. These names must match the DataField values set in InitializeComponent,
    ''' LabelColumns and AddField.
    ''' </summary>
    Private Sub rptProductAppTiming_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        Me.Fields.Add(c_product)
        Me.Fields.Add(c_application)
        Me.Fields.Add(c_timing)
        Me.Fields.Add("Kilograms")

        Dim i As Integer = 0
        For i = 0 To m_labTestCt - 1
            Me.Fields.Add(c_fieldRate & i)
            Me.Fields.Add(c_fieldSelected & i)
        Next

    End Sub

    ' fetch row
    Private Sub rptProductAppTiming_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        ' EOF is set only when the collection returns Nothing. Until then, each call fills every
        ' field so that nothing carries over from the previous row.
        m_reportRow = m_reportRowCollection.nextRow()

        If m_reportRow Is Nothing Then
            eArgs.EOF = True
            Exit Sub
        End If
        eArgs.EOF = False

        ' A nutrient caption always goes to the field bound to the first column in the current
        ' licence order; the other two caption fields are blanked because Detail_Format hides
        ' them.
        If m_reportRow.displayNutrient Then
            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                Me.Fields.Item(c_product).Value = m_reportRow.captionProduct
                Me.Fields.Item(c_application).Value = ""
                Me.Fields.Item(c_timing).Value = ""
            Else
                Me.Fields.Item(c_timing).Value = m_reportRow.captionProduct
                Me.Fields.Item(c_product).Value = ""
                Me.Fields.Item(c_application).Value = ""
            End If

        Else
            Me.Fields.Item(c_product).Value = m_reportRow.captionProduct
            Me.Fields.Item(c_application).Value = m_reportRow.captionApplication
            Me.Fields.Item(c_timing).Value = m_reportRow.captionTiming
        End If

        ' Check-box rows leave the rate text boxes empty and drive the overlapping check boxes
        ' through the Selected fields instead.
        If m_reportRow.checkBoxRow Then
            Dim ckr As Integer
            For ckr = 0 To m_labTestCt - 1
                Dim reportCell As ReportCell = m_reportRow.rowCells(ckr)
                Me.Fields.Item(c_fieldRate & ckr).Value = ""
                Me.Fields.Item(c_fieldSelected & ckr).Value = reportCell.cellChecked
            Next
            Me.Fields.Item("Kilograms").Value = ""
        Else
            Dim ckr As Integer
            For ckr = 0 To m_labTestCt - 1
                Dim reportCell As ReportCell
                reportCell = m_reportRow.rowCells(ckr)
                Try
                    ' A numeric zero shows as blank, and any other value gets the row's unit
                    ' appended. Example: "150" with unit U becomes "150 U"; a nutrient row's empty
                    ' unit leaves a trailing space. If the value cannot be converted, the field is
                    ' blanked instead.
                    If IsNumeric(reportCell.cellValue) AndAlso CDec(reportCell.cellValue) = 0 Then
                        Me.Fields.Item(c_fieldRate & ckr).Value = ""
                    Else
                        Me.Fields.Item(c_fieldRate & ckr).Value = reportCell.cellValue + " " + m_reportRow.Unit
                    End If
                Catch ex As Exception
                    Me.Fields.Item(c_fieldRate & ckr).Value = ""
                End Try
            Next
            ' The cell after the last rate column holds the total text that SetupDataCollection
            ' computed.
            Me.Fields.Item("Kilograms").Value = m_reportRow.rowCells(m_labTestCt).cellValue
        End If


    End Sub

    ''' <summary>
    ''' Every detail control is stretched to the section's final height, so cell borders line up
    ''' when a multi-line rate box has grown the section.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint

        For Each c As DataDynamics.ActiveReports.ARControl In Me.Detail.Controls
            c.Height = Me.Detail.Height
        Next

    End Sub

    ''' <summary>
    ''' These controls are shared by all detail rows, so each branch below resets whatever the other
    ''' branch changed for an earlier row.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        Dim ckr As Integer

        If m_reportRow Is Nothing Then Exit Sub

        If m_reportRow.displayNutrient Then
            ' A nutrient row widens the first column to the right edge of the third. With Lefts 0
            ' and 2.66 and width 1.33 that is 3.99. It also takes the thick right border that
            ' SetUpFixedControlsSizeBorder gives column three.
            Me.text_Column1.Width = Me.text_Column3.Left - Me.text_Column1.Left + Me.text_Column3.Width
            Me.text_Column2.Visible = False
            Me.text_Column3.Visible = False
            Me.text_Column1.Border.RightStyle = BorderLineStyle.ExtraThickSolid
        Else
            Me.text_Column1.Width = Me.label_Column1.Width
            Me.text_Column2.Visible = True
            Me.text_Column3.Visible = True
            Me.text_Column1.Border.RightStyle = BorderLineStyle.Solid
        End If

        ' Title rows use the header label's captured size in bold. Other rows go back to the
        ' detail size.
        If m_reportRow.titleRow Then
            Me.text_Column1.Alignment = TextAlignment.Center
            Me.text_Column2.Alignment = TextAlignment.Center
            Me.text_Column3.Alignment = TextAlignment.Center
            Me.text_Column1.Font = New Font(text_Column1.Font.FontFamily, m_titleSize, FontStyle.Bold)
            Me.text_Column2.Font = New Font(text_Column2.Font.FontFamily, m_titleSize, FontStyle.Bold)
            Me.text_Column3.Font = New Font(text_Column3.Font.FontFamily, m_titleSize, FontStyle.Bold)
        Else
            Me.text_Column1.Alignment = TextAlignment.Left
            Me.text_Column2.Alignment = TextAlignment.Left
            Me.text_Column3.Alignment = TextAlignment.Left
            ' Column 1 is bold on every non-title row under ShowRALTEVIA, and otherwise only on
            ' rows marked bold.
            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                Me.text_Column1.Font = New Font(text_Column1.Font.FontFamily, m_normalSize, FontStyle.Bold)
            Else
                If m_reportRow.boldRow Then
                    Me.text_Column1.Font = New Font(text_Column1.Font.FontFamily, m_normalSize, FontStyle.Bold)
                Else
                    Me.text_Column1.Font = New Font(text_Column1.Font.FontFamily, m_normalSize, FontStyle.Regular)
                End If
            End If
            Me.text_Column2.Font = New Font(text_Column2.Font.FontFamily, m_normalSize, FontStyle.Regular)
            Me.text_Column3.Font = New Font(text_Column3.Font.FontFamily, m_normalSize, FontStyle.Regular)
        End If

        ' A check box is shown only on check-box rows. The name lookup fails if AddField's naming
        ' changes.
        For ckr = 0 To m_labTestCt - 1
            Me.Detail.Controls.Item(c_prefixCheckBox & c_fieldSelected & ckr).Visible = m_reportRow.checkBoxRow
        Next

    End Sub


    ' Field Setup with dynamic controls
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)
        Dim lte As Recommendation.localRecommendationEvaluation
        Dim Description As String
        Dim ckr As Integer

        ' Each evaluation gets one rate box and check box. Left moves by the shared width plus a
        ' small offset, so the columns follow on from leftPos in evaluation order.
        For ckr = 0 To m_labTestCt - 1
            lte = m_localRecommendation.localRecommendationEvaluationCollection.Item(ckr)
            Description = ""
            ' An evaluation the collection returns as Nothing still gets its column, with an empty
            ' description.
            If Not lte Is Nothing Then Description = lte.PaddockSection.PaddockSectionName
            AddField(ckr, Description, _pLeft)
            _pLeft = _pLeft + _pWidth + 0.0006944444612599909
        Next


    End Sub

    ''' <summary>
    ''' Creates two overlapping controls for one evaluation column: a bordered, growable rate text
    ''' box bound to "Rate" &amp; Field, and a centred check box of the same size bound to
    ''' "Selected" &amp; Field.
    ''' </summary>
    Private Sub AddField(ByVal Field As Integer, ByVal Description As String, ByVal Left As Double)
        Dim myTextBox As DataDynamics.ActiveReports.TextBox = New DataDynamics.ActiveReports.TextBox
        myTextBox.Name = "text_Rate" & Field
        myTextBox.Text = ""
        myTextBox.DataField = c_fieldRate & Field
        ' The vertical position, height and font are copied from text_Column3, so the dynamic
        ' cells match the fixed caption cells.
        myTextBox.Top = text_Column3.Top
        myTextBox.Left = Left
        myTextBox.Height = text_Column3.Height
        myTextBox.Width = m_controlWidth
        myTextBox.Alignment = TextAlignment.Center
        myTextBox.VerticalAlignment = VerticalTextAlignment.Middle
        myTextBox.CanGrow = True
        myTextBox.CanShrink = False
        myTextBox.MultiLine = True
        myTextBox.Font = New Font(text_Column3.Font, FontStyle.Regular)
        myTextBox.Border.LeftStyle = BorderLineStyle.Solid
        myTextBox.Border.RightStyle = BorderLineStyle.Solid
        myTextBox.Border.BottomStyle = BorderLineStyle.Solid

        Dim myCheckBox As DataDynamics.ActiveReports.CheckBox = New DataDynamics.ActiveReports.CheckBox
        myCheckBox.Name = "check_Selected" & Field
        myCheckBox.Text = ""
        myCheckBox.DataField = c_fieldSelected & Field
        myCheckBox.Top = myTextBox.Top
        myCheckBox.Left = myTextBox.Left
        myCheckBox.Height = myTextBox.Height
        myCheckBox.Width = myTextBox.Width
        myCheckBox.CheckAlignment = ContentAlignment.MiddleCenter

        ' They are added to Detail, so they repeat on every row, and Detail_Format switches the
        ' check box on or off for each row.
        Me.Detail.Controls.Add(myTextBox)
        Me.Detail.Controls.Add(myCheckBox)

        Left = Left + m_controlWidth

    End Sub

    ' And set up dataCollection
    Private Sub SetupDataCollection()

        Dim localRecommendationBlend As Recommendation.localRecommendationBlend
        Dim reportCell As ReportCell
        Dim reportRow As ReportRow
        ' This Blend is used only to format each row's total through ApplicationApplyRateText.
        Dim blend As New Recommendation.Blend(0, Recommendation.BlendSelections.None)
        Dim checkBoxRow As Boolean
        Dim myProductName As String
        Dim myAppName As String
        Dim myTimingName As String
        Dim myUnit As String
        Dim lrbApplyRate As Decimal = 0
        Dim fmlApplyRate As Decimal = 0
        Dim Area As Decimal = 0
        Dim blendArea As Decimal = 0
        Dim ckr As Integer


        ' Add non-TestTypeBlend Blends to Work area
        Dim localRecommendationBlendCollection As New List(Of Recommendation.localRecommendationBlend)
        ' Test-type blends are set aside so that their check-box rows come after all ordinary
        ' blend rows, whatever their order in the source collection.
        For Each localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection
            If localRecommendationBlend.IsTestType Then
                localRecommendationBlendCollection.Add(localRecommendationBlend)
            Else
                Area = 0

                ' The unit from GetApplicationTypeUnitPerArea goes both into the product caption
                ' in parentheses and onto each rate in FetchData.
                myProductName = localRecommendationBlend.Blend.BlendName & " (" & localRecommendationBlend.Blend.GetApplicationTypeUnitPerArea(localRecommendationBlend.FPDApplicationTypeID) & ")"
                myAppName = localRecommendationBlend.ApplicationComment.applicationCommentName
                myTimingName = localRecommendationBlend.TimingComment.timingCommentName
                myUnit = localRecommendationBlend.Blend.GetApplicationTypeUnitPerArea(localRecommendationBlend.FPDApplicationTypeID)

                reportRow = Me.addRow(myProductName, myAppName, myTimingName, False, False, myUnit)

                For ckr = 0 To m_labTestCt - 1
                    ' Columns after the first are zeroed under ShowSMEA, so they show blank and
                    ' add nothing to the total.
                    lrbApplyRate = CDec(localRecommendationBlend.Rate(ckr))

                    'only the first element is taken into account
                    If ckr > 0 And g_currentUserLicenceDetail.ShowSMEA Then lrbApplyRate = 0

                    reportCell = reportRow.rowCells(ckr)
                    reportCell.cellValue = lrbApplyRate.ToString

                    Dim evaluation As Recommendation.localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(ckr)
                    If evaluation IsNot Nothing Then

                        ' The section's area weights the rate for the total.
                        blendArea = Data.DataUtil.convDouble(evaluation.PaddockSection.Area, 0)

                        ' A zero section area under ShowSMEA is replaced by the area of the first
                        ' database paddock with the same name, or by 0 when that paddock has no
                        ' area.
                        If blendArea = 0 Then
                            If g_currentUserLicenceDetail.ShowSMEA Then
                                Dim dt As Linq.SoilMate_LinqDataContext = New Linq.SoilMate_LinqDataContext(g_connectionString)
                                Dim myPaddock As Linq.Paddock = (From x In dt.Paddocks
                                                                 Where x.PaddockName = evaluation.PaddockName).FirstOrDefault()
                                If myPaddock IsNot Nothing Then
                                    If myPaddock.Area.HasValue Then
                                        blendArea = myPaddock.Area.Value
                                    Else
                                        blendArea = 0
                                    End If
                                End If

                                dt = Nothing
                            End If
                        End If

                        ' Example: sections of area 10 and 5 with rates 100 and 80 give Area =
                        ' 1000 + 400 = 1400. Under ShowSMEA the second rate is 0, so Area is 1000.
                        Area = Area + CDec(blendArea * lrbApplyRate)
                    End If

                Next

                reportCell = reportRow.rowCells(m_labTestCt)
                ' The total is written into the extra cell at index m_labTestCt, which FetchData
                ' shows in the Kilograms field.
                reportCell.cellValue = blend.ApplicationApplyRateText(CDec(Area), localRecommendationBlend.FPDApplicationTypeID)

            End If
        Next
        reportRow = Nothing
        reportCell = Nothing

        ' Add TestTypeBlend Blends to Work area
        If localRecommendationBlendCollection.Count > 0 Then
            ' Check-box rows take their caption without the unit suffix. Their cells carry only
            ' the Selected flag per evaluation, with empty values and an empty total.
            For Each localRecommendationBlend In localRecommendationBlendCollection

                ' Each TestType to display
                myProductName = localRecommendationBlend.Blend.BlendName
                myAppName = localRecommendationBlend.ApplicationComment.applicationCommentName
                myTimingName = localRecommendationBlend.TimingComment.timingCommentName
                myUnit = localRecommendationBlend.Blend.GetApplicationTypeUnitPerArea(localRecommendationBlend.FPDApplicationTypeID)

                reportRow = Me.addRow(myProductName, myAppName, myTimingName, False, True, myUnit)

                For ckr = 0 To m_labTestCt - 1

                    ' Set on every pass of the loop. The value is the same each time, so the row
                    ' ends up marked whatever the evaluation count.
                    reportRow.DisplayAlways = True
                    reportCell = reportRow.rowCells(ckr)
                    reportCell.cellValue = ""
                    reportCell.cellChecked = localRecommendationBlend.Selected(ckr)

                Next
                reportCell = reportRow.rowCells(m_labTestCt)
                reportCell.cellValue = ""

            Next
        End If
        reportRow = Nothing
        reportCell = Nothing

        Dim row As DataRow

        ' The first pass adds one nutrient row per qualifying table row, with " (kg/ha)" added to
        ' its caption. No total cell is written for these rows.
        If Me.m_reportParameters.ReportParameter_NutrientRatesInProductRec2.Selected Then
            For Each row In m_localRecommendation.dtNutrients.Rows
                ' Add nutrients to Work area
                Dim nutrientID As Integer = CInt(row("NutrientID"))
                Dim analyteID As Integer = CInt(row("AnalyteID"))
                Dim nutrientName As String = CStr(row("Description"))
                Dim analyteTypeID As Data.AnalyteTypes = CInt(row("AnalyteTypeID"))
                Dim decimalPlaces As Integer = CInt(row("ReportDecimalPlaces"))
                ' Example: ReportDecimalPlaces 2 gives "#,##0.00", so 1234.5 shows as "1,234.50";
                ' 0 places keeps "#,##0".
                Dim formatText As String = "#,##0"
                If decimalPlaces > 0 Then
                    formatText &= "." & StrDup(decimalPlaces, "0")
                End If

                Dim isKgHaLimeVisible As Boolean = False
                Dim isKgHaGypsumVisible As Boolean = False

                ' Any name containing "LIME" or "GYPSUM" in any case counts as a soil amendment.
                ' Such rows are added only when SoilAmendmentAssumptions is selected.
                If nutrientName.ToUpper.IndexOf("LIME") <> -1 Then 'v6.0
                    isKgHaLimeVisible = True 'v6.0
                End If

                If nutrientName.ToUpper.IndexOf("GYPSUM") <> -1 Then 'v6.0
                    isKgHaGypsumVisible = True 'v6.0
                End If


                'only display the soil amendments if the option has been selected
                If (isKgHaGypsumVisible Or isKgHaLimeVisible) And Not Me.m_reportParameters.ReportParameter_SoilAmendmentAssumptions.Selected Then
                Else

                    reportRow = Me.addRow(nutrientName & " (kg/ha)", "", "", True, False, "")
                    ' A row is bold only when its AnalyteTypeID is Nutrient; Detail_Format applies
                    ' this through boldRow unless ShowRALTEVIA is set.
                    reportRow.boldRow = (analyteTypeID = Data.AnalyteTypes.Nutrient)

                    For ckr = 0 To m_labTestCt - 1
                        Dim applyRate As String = ""
                        Dim lte As Recommendation.localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(ckr)
                        ' When the evaluation is Nothing, the cell is not written and keeps
                        ' whatever value the new row started with.
                        If lte IsNot Nothing Then
                            Dim amount As Double = lte.getActualAmount(nutrientID)
                            ' A zero amount stays blank rather than showing "0".
                            If amount <> 0 Then applyRate = Format(amount, formatText)

                            'only the first element is taken into account
                            If ckr > 0 And g_currentUserLicenceDetail.ShowSMEA Then applyRate = ""

                            reportCell = reportRow.rowCells(ckr)
                            reportCell.cellValue = applyRate
                            If reportCell.cellValue Is Nothing Then reportCell.cellValue = ""

                        End If
                    Next
                End If


            Next
        End If

        ' The second pass repeats the same filters and cell values, so each qualifying nutrient
        ' gets a second row. It comes after all first-pass rows and its caption has no suffix.
        If Me.m_reportParameters.ReportParameter_NutrientRatesInProductRec2.Selected Then
            For Each row In m_localRecommendation.dtNutrients.Rows
                ' Add nutrients to Work area
                Dim nutrientID As Integer = CInt(row("NutrientID"))
                Dim analyteID As Integer = CInt(row("AnalyteID"))
                Dim nutrientName As String = CStr(row("Description"))
                Dim analyteTypeID As Data.AnalyteTypes = CInt(row("AnalyteTypeID"))
                Dim decimalPlaces As Integer = CInt(row("ReportDecimalPlaces"))
                Dim formatText As String = "#,##0"
                If decimalPlaces > 0 Then
                    formatText &= "." & StrDup(decimalPlaces, "0")
                End If

                Dim isKgHaLimeVisible As Boolean = False
                Dim isKgHaGypsumVisible As Boolean = False

                If nutrientName.ToUpper.IndexOf("LIME") <> -1 Then 'v6.0
                    isKgHaLimeVisible = True 'v6.0
                End If

                If nutrientName.ToUpper.IndexOf("GYPSUM") <> -1 Then 'v6.0
                    isKgHaGypsumVisible = True 'v6.0
                End If


                'only display the soil amendments if the option has been selected
                If (isKgHaGypsumVisible Or isKgHaLimeVisible) And Not Me.m_reportParameters.ReportParameter_SoilAmendmentAssumptions.Selected Then
                Else

                    reportRow = Me.addRow(nutrientName & "", "", "", True, False, "")
                    reportRow.boldRow = (analyteTypeID = Data.AnalyteTypes.Nutrient)

                    For ckr = 0 To m_labTestCt - 1
                        Dim applyRate As String = ""
                        Dim lte As Recommendation.localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(ckr)
                        If lte IsNot Nothing Then
                            Dim amount As Double = lte.getActualAmount(nutrientID)
                            If amount <> 0 Then applyRate = Format(amount, formatText)

                            'only the first element is taken into account
                            If ckr > 0 And g_currentUserLicenceDetail.ShowSMEA Then applyRate = ""

                            reportCell = reportRow.rowCells(ckr)
                            reportCell.cellValue = applyRate
                            If reportCell.cellValue Is Nothing Then reportCell.cellValue = ""

                        End If
                    Next
                End If


            Next
        End If
    End Sub


    ''' <summary>
    ''' Draws the grid lines of the fixed columns and the rate header, and places label_Rate just
    ''' right of label_Column3.
    ''' </summary>
    Private Sub SetUpFixedControlsSizeBorder()
        Me.label_Column1.Border.BottomStyle = BorderLineStyle.Solid
        Me.label_Column1.Border.RightStyle = BorderLineStyle.Solid
        Me.text_Column1.Border.BottomStyle = BorderLineStyle.Solid
        Me.text_Column1.Border.RightStyle = BorderLineStyle.Solid

        Me.label_Column2.Border.LeftStyle = BorderLineStyle.Solid
        Me.label_Column2.Border.BottomStyle = BorderLineStyle.Solid
        Me.label_Column2.Border.RightStyle = BorderLineStyle.Solid
        Me.text_Column2.Border.LeftStyle = BorderLineStyle.Solid
        Me.text_Column2.Border.BottomStyle = BorderLineStyle.Solid
        Me.text_Column2.Border.RightStyle = BorderLineStyle.Solid

        Me.label_Column3.Border.LeftStyle = BorderLineStyle.Solid
        Me.label_Column3.Border.BottomStyle = BorderLineStyle.Solid
        ' The extra-thick right edge marks where the caption columns end and the rate columns
        ' begin; nutrient rows move it to the widened first column.
        Me.label_Column3.Border.RightStyle = BorderLineStyle.ExtraThickSolid
        Me.text_Column3.Border.LeftStyle = BorderLineStyle.Solid
        Me.text_Column3.Border.BottomStyle = BorderLineStyle.Solid
        Me.text_Column3.Border.RightStyle = BorderLineStyle.ExtraThickSolid

        Me.label_Rate.Left = Me.label_Column3.Left + Me.label_Column3.Width
        Me.label_Rate.Border.LeftStyle = BorderLineStyle.Solid
        Me.label_Rate.Border.BottomStyle = BorderLineStyle.Solid
        Me.label_Rate.Border.RightStyle = BorderLineStyle.Solid

        Me.label_Kilograms.Border.LeftStyle = BorderLineStyle.Solid
        Me.label_Kilograms.Border.BottomStyle = BorderLineStyle.Solid
        Me.label_Kilograms.Border.RightStyle = BorderLineStyle.Solid
        Me.text_Kilograms.Border.LeftStyle = BorderLineStyle.Solid
        Me.text_Kilograms.Border.BottomStyle = BorderLineStyle.Solid
        Me.text_Kilograms.Border.RightStyle = BorderLineStyle.Solid

    End Sub

End Class
