''' <summary>
''' Report listing each blend with its application, timing, rate and paddock quantity, optionally
''' followed by the nutrient rates the recommendation supplies.
''' </summary>
Public Class rptProductAppTimingShort
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Each constant is both a registered field name and a DataField binding, and LabelColumns also
    ''' shows it upper-cased as the column header, so c_product appears as PRODUCT.
    ''' </summary>
    Const c_product As String = "Product"
    Const c_application As String = "Application"
    Const c_timing As String = "Timing"

    ''' <summary>
    ''' Supplies the title, the blends, the first evaluation's paddock area and amounts, and the
    ''' nutrient table. ReportStart reads it without checks, so it must be set by then.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    ''' <summary>
    ''' Read only in SetupDataCollection, where it decides whether the nutrient section is built and
    ''' whether lime or gypsum rows are kept.
    ''' </summary>
    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' Holds 0 until the constructor stores the caller's width. ReportStart and
    ''' SetUpFixedControlsSizeBorder lay out every column from it.
    ''' </summary>
    Private m_printWidth As Single = Nothing

    ''' <summary>
    ''' Filled completely in ReportStart, then read one row at a time by FetchData.
    ''' </summary>
    Private m_reportRowCollection As ReportRowCollection

    ''' <summary>
    ''' Shared by FetchData and Detail_Format: FetchData sets it to the row being printed and
    ''' Detail_Format styles that same row. It becomes Nothing once the collection runs out.
    ''' </summary>
    Private m_reportRow As ReportRow

    ''' <summary>
    ''' Taken from the designer fonts in ReportStart and reused by Detail_Format, which rebuilds
    ''' every font per row and would otherwise lose the original sizes.
    ''' </summary>
    Private m_normalSize As Single
    Private m_titleSize As Single

    Private m_dtAnalyteStatus As DataTable
    Private m_dataUtil As New Data.DataUtil

    Private m_lastTiming As String = ""
    ''' <summary>
    ''' Set in SetupDataCollection to the description of the last nutrient whose amount is not zero.
    ''' </summary>
    Private m_lastNutrient As String = ""

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    ''' <summary>
    ''' Declared WithEvents so the BeforePrint and Format handlers below can attach to the detail
    ''' section.
    ''' </summary>
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private label_Column1 As DataDynamics.ActiveReports.Label = Nothing
    Private label_Column2 As DataDynamics.ActiveReports.Label = Nothing
    Private label_Column3 As DataDynamics.ActiveReports.Label = Nothing
    Private label_Rate As DataDynamics.ActiveReports.Label = Nothing
    Private label_Kilograms As DataDynamics.ActiveReports.Label = Nothing
    Private text_Column1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private text_Column2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private text_Column3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private text_Kilograms As DataDynamics.ActiveReports.TextBox = Nothing
    Private WithEvents text_Rate As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtRecommendationTitle As DataDynamics.ActiveReports.TextBox

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptProductAppTimingShort))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_Column1 = New DataDynamics.ActiveReports.TextBox
        Me.text_Column2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Column3 = New DataDynamics.ActiveReports.TextBox
        Me.text_Kilograms = New DataDynamics.ActiveReports.TextBox
        Me.text_Rate = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.label_Column1 = New DataDynamics.ActiveReports.Label
        Me.label_Column2 = New DataDynamics.ActiveReports.Label
        Me.label_Column3 = New DataDynamics.ActiveReports.Label
        Me.label_Rate = New DataDynamics.ActiveReports.Label
        Me.label_Kilograms = New DataDynamics.ActiveReports.Label
        Me.txtRecommendationTitle = New DataDynamics.ActiveReports.TextBox
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        CType(Me.text_Column1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Column2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Column3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Kilograms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Rate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Column1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Column2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Column3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Rate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Kilograms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Column1, Me.text_Column2, Me.text_Column3, Me.text_Kilograms, Me.text_Rate})
        Me.Detail.Height = 0.1979167!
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
        Me.text_Column1.Height = 0.188!
        Me.text_Column1.Left = 0.0!
        Me.text_Column1.Name = "text_Column1"
        Me.text_Column1.Style = "ddo-char-set: 1; font-weight: normal; font-size: 8pt; vertical-align: middle; "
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
        Me.text_Column2.Height = 0.188!
        Me.text_Column2.Left = 1.33!
        Me.text_Column2.Name = "text_Column2"
        Me.text_Column2.Style = "font-size: 8pt; vertical-align: middle; "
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
        Me.text_Column3.Height = 0.188!
        Me.text_Column3.Left = 2.66!
        Me.text_Column3.Name = "text_Column3"
        Me.text_Column3.Style = "font-size: 8pt; vertical-align: middle; "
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
        Me.text_Kilograms.Height = 0.188!
        Me.text_Kilograms.Left = 6.15!
        Me.text_Kilograms.Name = "text_Kilograms"
        Me.text_Kilograms.Style = "text-align: center; font-size: 8pt; vertical-align: middle; "
        Me.text_Kilograms.Text = Nothing
        Me.text_Kilograms.Top = 0.0!
        Me.text_Kilograms.Width = 0.78!
        '
        'text_Rate
        '
        Me.text_Rate.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Rate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Rate.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Rate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Rate.Border.RightColor = System.Drawing.Color.Black
        Me.text_Rate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Rate.Border.TopColor = System.Drawing.Color.Black
        Me.text_Rate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Rate.DataField = "Rate"
        Me.text_Rate.Height = 0.188!
        Me.text_Rate.Left = 4.125!
        Me.text_Rate.Name = "text_Rate"
        Me.text_Rate.Style = "text-align: center; font-size: 8pt; vertical-align: middle; "
        Me.text_Rate.Text = Nothing
        Me.text_Rate.Top = 0.0!
        Me.text_Rate.Width = 0.75!
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.label_Column1, Me.label_Column2, Me.label_Column3, Me.label_Rate, Me.label_Kilograms, Me.txtRecommendationTitle})
        Me.ReportHeader.Height = 0.635!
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
        Me.label_Column1.Height = 0.188!
        Me.label_Column1.HyperLink = Nothing
        Me.label_Column1.Left = 0.0!
        Me.label_Column1.Name = "label_Column1"
        Me.label_Column1.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.label_Column1.Text = "Column1"
        Me.label_Column1.Top = 0.4375!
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
        Me.label_Column2.Height = 0.188!
        Me.label_Column2.HyperLink = Nothing
        Me.label_Column2.Left = 1.34375!
        Me.label_Column2.Name = "label_Column2"
        Me.label_Column2.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.label_Column2.Text = "Column2"
        Me.label_Column2.Top = 0.4375!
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
        Me.label_Column3.Height = 0.188!
        Me.label_Column3.HyperLink = Nothing
        Me.label_Column3.Left = 2.75!
        Me.label_Column3.Name = "label_Column3"
        Me.label_Column3.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.label_Column3.Text = "Column3"
        Me.label_Column3.Top = 0.4375!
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
        Me.label_Rate.Height = 0.188!
        Me.label_Rate.HyperLink = Nothing
        Me.label_Rate.Left = 4.125!
        Me.label_Rate.Name = "label_Rate"
        Me.label_Rate.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.label_Rate.Text = "RATE"
        Me.label_Rate.Top = 0.4375!
        Me.label_Rate.Width = 0.75!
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
        Me.label_Kilograms.Height = 0.1875!
        Me.label_Kilograms.HyperLink = Nothing
        Me.label_Kilograms.Left = 6.15!
        Me.label_Kilograms.Name = "label_Kilograms"
        Me.label_Kilograms.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; "
        Me.label_Kilograms.Text = "QUANTITY"
        Me.label_Kilograms.Top = 0.438!
        Me.label_Kilograms.Width = 0.78!
        '
        'txtRecommendationTitle
        '
        Me.txtRecommendationTitle.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRecommendationTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRecommendationTitle.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRecommendationTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRecommendationTitle.Border.RightColor = System.Drawing.Color.Black
        Me.txtRecommendationTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRecommendationTitle.Border.TopColor = System.Drawing.Color.Black
        Me.txtRecommendationTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRecommendationTitle.Height = 0.21875!
        Me.txtRecommendationTitle.Left = 0.0!
        Me.txtRecommendationTitle.Name = "txtRecommendationTitle"
        Me.txtRecommendationTitle.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.txtRecommendationTitle.Text = "RECOMMENDATION:"
        Me.txtRecommendationTitle.Top = 0.125!
        Me.txtRecommendationTitle.Width = 7.03125!
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'rptProductAppTimingShort
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 7.166667!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; " & _
                    "font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.text_Column1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Column2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Column3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Kilograms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Rate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Column1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Column2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Column3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Rate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Kilograms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Only stores the arguments. Nothing is laid out or read until ReportStart, so the
    ''' recommendation and parameters are used as they stand when the report runs.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)

        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        ' Replaces the designer PrintWidth in ReportStart. A wider value widens only the three
        ' text columns, because the rate and quantity columns keep fixed widths at the right edge.
        m_printWidth = PrintWidth
        ' Each row is used with two cells: rowCells(0) holds the rate and rowCells(1) the
        ' quantity.
        m_reportRowCollection = New ReportRowCollection(2)

        ' This call is required for the Active Report Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Runs once before any data is fetched, in this order: apply the print width and title, bind
    ''' the columns to fields by licence, redo positions and borders, build every row, then prepare
    ''' the collection for reading. SetupDataCollection must finish before FetchData, which only
    ''' reads the collection.
    ''' </summary>
    Private Sub rptProductAppTimingShort_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim PosLeft As Single

        ' The width passed to the constructor replaces the designer value, and the title is
        ' stretched to that width.
        Me.PrintWidth = m_printWidth
        ' Reads the recommendation name, so m_localRecommendation and its Recommendation must both
        ' be set.
        txtRecommendationTitle.Text = "RECOMMENDATION: " & m_localRecommendation.Recommendation.RecommendationName
        ' The title's Left is 0 from the designer, so the title spans the full print width.
        txtRecommendationTitle.Width = m_printWidth - txtRecommendationTitle.Left

        'Represent the normal and tiltle font size
        m_normalSize = Me.text_Column1.Font.Size
        ' The header label's size becomes the size of title rows in Detail_Format.
        m_titleSize = Me.label_Column1.Font.Size

        ' PosLeft starts at 0 from the designer, and each LabelColumns call moves it right.
        PosLeft = text_Column1.Left
        'Set Caption To Controls using Local Variables
        If g_currentUserLicenceDetail.ShowRALTEVIA() Then
            ' Column order depends on the licence: product, application, timing with ShowRALTEVIA,
            ' otherwise timing, product, application.
            LabelColumns(label_Column1, text_Column1, c_product, text_Column1.Width, PosLeft)
            ' Every column receives text_Column1's designer width of 1.33, so the columns start at
            ' 0, 1.33 and 2.66. SetUpFixedControlsSizeBorder later replaces these positions.
            LabelColumns(label_Column2, text_Column2, c_application, text_Column1.Width, PosLeft)
            LabelColumns(label_Column3, text_Column3, c_timing, text_Column1.Width, PosLeft)
        Else
            ' Without ShowRALTEVIA the first column is bound to Timing, which is why FetchData
            ' puts nutrient captions in the Timing field in that case.
            LabelColumns(label_Column1, text_Column1, c_timing, text_Column1.Width, PosLeft)
            LabelColumns(label_Column2, text_Column2, c_product, text_Column1.Width, PosLeft)
            LabelColumns(label_Column3, text_Column3, c_application, text_Column1.Width, PosLeft)
        End If

        PosLeft = PosLeft + 1 / 1440

        ' This runs after LabelColumns, so its positions and widths replace the ones LabelColumns
        ' set. LabelColumns still decides which field and header text each column gets.
        SetUpFixedControlsSizeBorder()

        SetupDataCollection()

        ' Called only after every row has been added and before the first FetchData.
        m_reportRowCollection.initRow()

    End Sub
    ''' <summary>
    ''' Places a header label and its text box at PosLeft with the given width, binds the box to
    ''' DataField, and advances PosLeft by that width.
    ''' </summary>
    Private Sub LabelColumns(ByVal Label As DataDynamics.ActiveReports.Label, ByVal Text As DataDynamics.ActiveReports.TextBox, ByVal DataField As String, ByVal Width As Single, ByRef PosLeft As Single)

        Label.Left = PosLeft
        Label.Width = Width

        Text.Left = PosLeft
        Text.Width = Width

        Label.Text = DataField.ToUpper
        ' The binding decides the content: whichever constant a box is bound to, FetchData fills
        ' that field.
        Text.DataField = DataField

        ' PosLeft is ByRef, so a call with PosLeft 1.33 and width 1.33 leaves the caller holding
        ' 2.66 for the next column.
        PosLeft = PosLeft + Width

    End Sub
    ''' <summary>
    ''' Runs before FetchData. Every name that FetchData reads through Fields() is registered here
    ''' first.
    ''' </summary>
    Private Sub rptProductAppTimingShort_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        ' These names must match the DataField values: the c_ constants are bound through
        ' LabelColumns, and Rate and Kilograms are bound in InitializeComponent.
        Fields.Add(c_product)
        Fields.Add(c_application)
        Fields.Add(c_timing)
        Fields.Add("Rate")
        Fields.Add("Kilograms")
        Fields.Add("Unit")

    End Sub
    ''' <summary>
    ''' Called repeatedly. Each call copies one ReportRow into the fields, choosing which fields
    ''' carry text by the kind of row and the licence.
    ''' </summary>
    Private Sub rptProductAppTimingShort_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        ' Rows are all built in ReportStart. Reading ends when nextRow returns Nothing.
        m_reportRow = m_reportRowCollection.nextRow()
        ' After the last row m_reportRow stays Nothing, and Detail_Format checks for that too.
        If m_reportRow Is Nothing Then
            eArgs.EOF = True
            Return
        End If

        eArgs.EOF = False

        ' Populating the columns Since we have one column per data-source column through the section we will use Fields().
        If m_reportRow.displayNutrient Then
            ' The caption goes into whichever field column 1 is bound to, so it lands in
            ' text_Column1. Detail_Format stretches that column across all three for nutrient
            ' rows.
            If g_currentUserLicenceDetail.ShowRALTEVIA() Then
                Fields(c_product).Value = m_reportRow.captionProduct
                ' The other two fields are blanked so a nutrient row carries no application or
                ' timing text over from the previous product row.
                Fields(c_application).Value = ""
                Fields(c_timing).Value = ""
            Else
                Fields(c_timing).Value = m_reportRow.captionProduct
                Fields(c_product).Value = ""
                Fields(c_application).Value = ""
            End If
        Else
            ' Product rows fill all three fields. Which column shows which field depends on the
            ' binding made in ReportStart.
            Fields(c_product).Value = m_reportRow.captionProduct
            Fields(c_application).Value = m_reportRow.captionApplication
            Fields(c_timing).Value = m_reportRow.captionTiming
        End If
        'rate can be null when sorted the dataset though dataset.Sort     
        'Kind of strange but i don't want to change it in case it result in something else.

        Try
            ' A rate that is numeric and equal to zero prints blank. Any other value prints with a
            ' space and the unit appended, so 150 prints as "150" followed by the unit. Anything
            ' that throws here also leaves the rate blank.
            If IsNumeric(m_reportRow.rowCells(0).cellValue) AndAlso Convert.ToBoolean(CDec(m_reportRow.rowCells(0).cellValue = 0)) Then
                Fields("Rate").Value = ""
            Else
                ' Nutrient rows have an empty Unit, so their rate is the formatted amount followed
                ' by a single space. An empty rate text, which IsNumeric rejects, prints as a
                ' space followed by the unit.
                Fields("Rate").Value = m_reportRow.rowCells(0).cellValue & " " & m_reportRow.Unit
            End If
        Catch ex As Exception
            Fields("Rate").Value = ""
        End Try

        ' Nutrient rows never set cell 1, so their quantity comes from whatever the row collection
        ' starts with.
        Fields("Kilograms").Value = m_reportRow.rowCells(1).cellValue 'Cannot be blank

    End Sub

    ''' <summary>
    ''' Stretches every Detail box to the section height when the row prints, so all boxes in a row
    ''' share one height and their side borders meet.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint

        Dim txtControl As DataDynamics.ActiveReports.TextBox

        ' Every control in Detail is cast to TextBox. Adding a Label or any other control type to
        ' Detail makes this loop throw InvalidCastException.
        For Each txtControl In Detail.Controls
            txtControl.Height = Detail.Height
        Next

    End Sub

    ''' <summary>
    ''' Styles each printed row from m_reportRow. Alignment and font are set by the kind of row,
    ''' then width, visibility and borders set nutrient rows apart from product rows.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' After the last row m_reportRow is Nothing, so there is nothing to format.
        If m_reportRow Is Nothing Then Return

        ' Title rows are right-aligned and bold at the header label's font size.
        If m_reportRow.titleRow Then ' this is a title row

            text_Column1.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            text_Column2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            text_Column3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            text_Column1.Font = New Font(text_Column1.Font.FontFamily, m_titleSize, FontStyle.Bold)
            text_Column2.Font = New Font(text_Column2.Font.FontFamily, m_titleSize, FontStyle.Bold)
            text_Column3.Font = New Font(text_Column3.Font.FontFamily, m_titleSize, FontStyle.Bold)

        Else

            text_Column1.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            text_Column2.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            text_Column3.Alignment = DataDynamics.ActiveReports.TextAlignment.Left

            ' Uses the same licence check as ReportStart, under which column 1 holds the product.
            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                ' With ShowRALTEVIA the first column is always bold. Otherwise only rows marked
                ' bold are bold.
                text_Column1.Font = New Font(text_Column1.Font.FontFamily, m_normalSize, FontStyle.Bold)
            Else
                ' boldRow is set in SetupDataCollection only for nutrient rows: true for the
                ' heading and for Nutrient analytes, false for the others.
                If m_reportRow.boldRow Then
                    text_Column1.Font = New Font(text_Column1.Font.FontFamily, m_normalSize, FontStyle.Bold)
                Else
                    text_Column1.Font = New Font(text_Column1.Font.FontFamily, m_normalSize, FontStyle.Regular)
                End If
            End If

            ' In non-title rows, columns 2 and 3 are always regular, whatever boldRow says.
            text_Column2.Font = New Font(text_Column2.Font.FontFamily, m_normalSize, FontStyle.Regular)
            text_Column3.Font = New Font(text_Column3.Font.FontFamily, m_normalSize, FontStyle.Regular)

        End If

        ' The border is cleared before the branch, and the nutrient branch below then draws a
        ' solid black underline.
        text_Column1.Border.BottomColor = Color.White
        text_Column1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None

        ' With a print width of 7.166667 the widened column measures 5.636667, which is exactly
        ' text_Rate.Left, so the caption runs up to the rate column.
        If m_reportRow.displayNutrient Then 'displaying nutrient
            ' The first column reaches the right edge of column 3, taking over the space of the
            ' hidden columns.
            text_Column1.Width = text_Column3.Left - text_Column1.Left + text_Column3.Width
            text_Column2.Visible = False
            text_Column3.Visible = False
            'Add the border to the Summary Text
            text_Column1.Border.BottomColor = Color.Black
            text_Column1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Else
            ' Detail controls are reused for every row, so each branch must reset the width,
            ' visibility and border. Otherwise a nutrient row's wide, bordered layout would carry
            ' over into the next product row.
            text_Column1.Width = label_Column1.Width
            text_Column2.Visible = True
            text_Column3.Visible = True
            'remove the border from the dotted summary line
            text_Column1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
            text_Column1.Border.BottomColor = Color.White

            ' An empty first cell also loses its top border.
            If text_Column1.Text = "" Then
                text_Column1.Border.TopColor = Color.White
                text_Column1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds every row before printing. Each blend gets one product row, in collection order. When
    ''' the nutrient parameter is selected, a heading and one row per kept nutrient follow. Rate
    ''' text goes in cell 0 and quantity text in cell 1.
    ''' </summary>
    Private Sub SetupDataCollection()

        Dim tempCaptionProduct As String
        Dim tempCaptionApplication As String
        Dim tempCaptionTiming As String
        Dim tempReportRow As ReportRow
        ' Decimal Nothing is 0, so these start at 0 and are reset to 0 for each blend.
        Dim myRate As Decimal = Nothing
        Dim myArea As Decimal = Nothing
        Dim myHA As Decimal = Nothing
        Dim myUnit As String
        ' Used only to turn each quantity into text through ApplicationApplyRateText. It is
        ' created once, with ID 0 and no selections.
        Dim myBlend As New Recommendation.Blend(0, Recommendation.BlendSelections.None)

        For Each localRecommendationBlend As Recommendation.localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection

            tempCaptionProduct = ""
            tempCaptionApplication = ""
            tempCaptionTiming = ""
            myRate = Nothing
            myArea = Nothing
            myHA = Nothing
            myUnit = ""

            With localRecommendationBlend

                ' The same unit text appears in the caption and after the rate.
                tempCaptionProduct = .Blend.BlendName & " (" & .Blend.GetApplicationTypeUnitPerArea(.FPDApplicationTypeID) & ")"
                tempCaptionApplication = .ApplicationComment.applicationCommentName
                tempCaptionTiming = .TimingComment.timingCommentName

                myUnit = .Blend.GetApplicationTypeUnitPerArea(.FPDApplicationTypeID)

                ' Passing False makes a three-column product row.
                tempReportRow = addRow(tempCaptionProduct, tempCaptionApplication, tempCaptionTiming, False, myUnit)

                ' Only the first rate of each blend is shown and used for the quantity.
                tempReportRow.rowCells(0).cellValue = Convert.ToString(.Rate(0))

                ' An empty rate counts as zero. Text that is not numeric makes Convert.ToDecimal
                ' throw, and nothing catches it here.
                If tempReportRow.rowCells(0).cellValue = "" Then
                    myRate = Nothing
                Else
                    myRate = Convert.ToDecimal(tempReportRow.rowCells(0).cellValue)
                End If

                ' Every blend uses the first evaluation's paddock area.
                Dim evaluation As Recommendation.localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(0)

                If Not evaluation Is Nothing Then

                    With evaluation

                        myHA = 0

                        ' Both branches pass the section ID and an area to getPaddockArea. They
                        ' differ only in how a DBNull area becomes 0: directly here, or through
                        ' convDouble's default below.
                        If Not g_currentUserLicenceDetail.ShowRALTEVIA Then
                            Dim tmpArea As Double?
                            ' A DBNull area becomes 0, on both branches.
                            If IsDBNull(.PaddockSection.Area) Then
                                tmpArea = 0
                            Else
                                tmpArea = .PaddockSection.Area
                            End If
                            ' The returned value passes through convDouble and is stored as
                            ' Decimal for the multiplication with the rate.
                            myArea = Data.DataUtil.convDouble(.getPaddockArea(.PaddockSection.ID, tmpArea))
                        Else
                            myArea = Data.DataUtil.convDouble(.getPaddockArea(.PaddockSection.ID, Data.DataUtil.convDouble(.PaddockSection.Area, 0)))
                        End If

                        ' The quantity is area times rate. For example, an area of 12.5 and a rate
                        ' of 100 give 1250. If there is no evaluation, or the rate text was empty,
                        ' the quantity stays 0, because Decimal Nothing is 0.
                        myHA = myHA + (myArea * myRate)

                    End With

                End If

                ' The Decimal quantity becomes display text according to the blend's application
                ' type, so the Kilograms field receives text rather than a number.
                tempReportRow.rowCells(1).cellValue = myBlend.ApplicationApplyRateText(myHA, .FPDApplicationTypeID)

            End With

        Next

        'SUB SECTION A (NUTRIENTS IN PRODUCT RECOMMENDATION SECTION)
        'Show all Nutrients in Product Recommendation
        If Not m_reportParameters.ReportParameter_NutrientRatesInProductRec2 Is Nothing Then
            ' The nutrient section is built only when the parameter exists and is selected.
            ' Otherwise the report holds only blend rows.
            If m_reportParameters.ReportParameter_NutrientRatesInProductRec2.Selected = True Then

                ' True means the heading has not been added yet. The heading is added once, before
                ' the first nutrient that passes the filter. If every nutrient is skipped, no
                ' heading appears.
                Dim HeadingDisplayed As Boolean = True       'Title

                For Each row As DataRow In m_localRecommendation.dtNutrients.Rows

                    ' Each column is converted directly, so a DBNull in any of them throws and
                    ' stops the report setup.
                    Dim NutrientID As Integer = CInt(row("NutrientID"))
                    Dim AnalyteID As Integer = CInt(row("AnalyteID"))
                    Dim Desc As String = CStr(row("Description"))
                    ' The raw value is converted to the enum implicitly. Any type other than
                    ' Nutrient lands in the non-bold branch below.
                    Dim Type As Data.AnalyteTypes = row("AnalyteTypeID")
                    Dim DecimalPlaces As Integer = CInt(row("ReportDecimalPlaces"))
                    ' With 2 decimal places the mask becomes "#,##0.00", so 1234.5 prints as
                    ' "1,234.50". With 0 or fewer decimal places it prints whole numbers.
                    Dim Mask As String = "#,##0"
                    If DecimalPlaces > 0 Then
                        Mask = Mask & "." & StrDup(DecimalPlaces, "0")
                    End If

                    Dim CheckIsLimeStone As Boolean = False
                    Dim CheckIsGypsum As Boolean = False

                    ' The match ignores case and can occur anywhere in the description, so any
                    ' description containing LIME or GYPSUM is treated as a soil amendment.
                    If Not Desc.ToUpper.IndexOf("LIME") = -1 Then CheckIsLimeStone = True
                    ' A description containing both words sets both flags, and either one is
                    ' enough for the skip below.
                    If Not Desc.ToUpper.IndexOf("GYPSUM") = -1 Then CheckIsGypsum = True

                    'If it is limeStone don't instantiate another report row
                    If (CheckIsGypsum Or CheckIsLimeStone) And Not m_reportParameters.ReportParameter_SoilAmendmentAssumptions.Selected Then Continue For

                    If HeadingDisplayed Then
                        ' The heading is flagged as a nutrient row so that it spans all three
                        ' columns and gets the bottom border.
                        tempReportRow = addRow("NUTRIENT RATES IN PRODUCT RECOMMENDATION", "", "", True, "")
                        tempReportRow.boldRow = True
                        tempReportRow.DisplayAlways = True
                        HeadingDisplayed = False
                    End If

                    Dim myText As String = ""
                    If Type = Data.AnalyteTypes.Nutrient Then
                        ' Both analyte types are labelled kg/ha; only Nutrient rows are bold.
                        tempReportRow = addRow(Desc & " (kg/ha)", "", "", True, "")
                        tempReportRow.boldRow = True
                    Else
                        tempReportRow = addRow(Desc & " (kg/ha)", "", "", True, "")
                        tempReportRow.boldRow = False
                    End If

                    ' This is the same first evaluation used for blend quantities. Without one,
                    ' the nutrient row's rate cell is not set here.
                    Dim nutrientEvaluation As Recommendation.localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(0)

                    If Not nutrientEvaluation Is Nothing Then

                        With nutrientEvaluation

                            ' The amount is looked up by NutrientID.
                            Dim AnalyteValue As Double = .getActualAmount(NutrientID)

                            ' A zero amount leaves the rate cell blank, but the nutrient row is
                            ' still added.
                            If Not (AnalyteValue = 0) Then
                                myText = Format(AnalyteValue, Mask)
                                m_lastNutrient = Desc
                            End If

                            tempReportRow.rowCells(0).cellValue = If(myText, "")
                        End With

                    End If

                Next

            End If
        End If

    End Sub
    ''' <summary>
    ''' Lays out the header and detail columns from the right edge leftward: quantity at the edge,
    ''' rate to its left, and the remaining width split into three equal columns. With a print width
    ''' of 7.166667, quantity starts at 6.386667, rate at 5.636667, and each of the three columns is
    ''' 1.878889 wide.
    ''' </summary>
    Private Sub SetUpFixedControlsSizeBorder()

        'Fixed Controls (Right Corner Controls)
        text_Kilograms.Left = m_printWidth - label_Kilograms.Width
        ' Each header and its detail box share a left edge, so the header sits directly over its
        ' column.
        label_Kilograms.Left = text_Kilograms.Left

        'set the border style
        label_Kilograms.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Kilograms.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Kilograms.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Kilograms.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        ' The detail box has no top border. The header's bottom border and the previous row's
        ' bottom border close each cell.
        text_Kilograms.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        text_Kilograms.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        text_Kilograms.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        'the rest of the _Kilograms section
        text_Rate.Left = text_Kilograms.Left - text_Rate.Width

        label_Rate.Left = text_Rate.Left
        ' The rate header takes the box's width of 0.75, replacing its own designer width.
        label_Rate.Width = text_Rate.Width

        'set the border style
        label_Rate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Rate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Rate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Rate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        text_Rate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        text_Rate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        text_Rate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        Dim oneThirdColWidth As Single

        ' text_Rate.Left is the width left over once rate and quantity are placed, so the three
        ' columns end exactly where the rate column starts.
        oneThirdColWidth = text_Rate.Left / 3

        'the column1
        label_Column1.Left = 0
        label_Column1.Width = oneThirdColWidth
        text_Column1.Left = label_Column1.Left
        ' Detail_Format resets product rows to label_Column1.Width, which equals this same third.
        text_Column1.Width = oneThirdColWidth

        'set the border style
        label_Column1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Column1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Column1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        label_Column1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        ' There is no bottom border here, because Detail_Format decides it for each row.
        text_Column1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        text_Column1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        'the column2
        label_Column2.Left = text_Column1.Left + oneThirdColWidth
        label_Column2.Width = oneThirdColWidth
        text_Column2.Left = label_Column2.Left
        text_Column2.Width = oneThirdColWidth

        'set the border style
        label_Column2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Column2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Column2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Column2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        text_Column2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        text_Column2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        text_Column2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        'the column3
        label_Column3.Left = text_Column2.Left + oneThirdColWidth
        label_Column3.Width = oneThirdColWidth
        text_Column3.Left = label_Column3.Left
        text_Column3.Width = oneThirdColWidth

        'set the border style
        label_Column3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        ' Column 3 has no right border. The rate header's left border draws that line.
        label_Column3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        label_Column3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        text_Column3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        text_Column3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

    End Sub
    ''' <summary>
    ''' Adds a row with the given captions. displayNutrient marks rows that show a single spanning
    ''' caption instead of three columns.
    ''' </summary>
    Private Function addRow(ByVal captionProduct As String, _
                            ByVal captionApplication As String, _
                            ByVal captionTiming As String, _
                            ByVal displayNutrient As Boolean, _
                            ByVal myUnit As String) As ReportRow

        Dim newReportRow As ReportRow

        ' The collection creates the row, and the captions, nutrient flag and unit are filled in
        ' afterwards.
        newReportRow = m_reportRowCollection.addRow("", False)

        newReportRow.captionProduct = captionProduct
        newReportRow.captionApplication = captionApplication
        newReportRow.captionTiming = captionTiming

        newReportRow.displayNutrient = displayNutrient   'To identify whether it is Nutrient Section or Chemical Section
        ' FetchData appends this unit after the rate. Nutrient rows pass an empty string here.
        newReportRow.Unit = myUnit

        Return newReportRow

    End Function

End Class
