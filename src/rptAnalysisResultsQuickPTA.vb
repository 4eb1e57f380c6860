Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

''' <summary>
''' Sub-report listing each analyte's result, a status bar sized from its adjusted status, and an
''' optional sufficiency range.
''' </summary>
Public Class rptAnalysisResultsQuickPTA

    Inherits ActiveReport3

    Private Enum HideGroup
        NitrateN = 216
    End Enum

#Region " ActiveReports Designer generated code "
    ''' <summary>
    ''' The report header holds the fixed Nutrient, Result and Range labels, plus the band labels
    ''' that AddField adds at run time.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private WithEvents text_Nutrient As DataDynamics.ActiveReports.TextBox
    Private WithEvents label_Nutrient As DataDynamics.ActiveReports.Label
    Private WithEvents label_Result As DataDynamics.ActiveReports.Label
    Private WithEvents label_Range As DataDynamics.ActiveReports.Label
    Private WithEvents text_Result As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Range As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Nutrient, Result and Range are calculated fields that FetchData fills for each row; the text
    ''' boxes bound to them by DataField show those values.
    ''' </summary>
    Private WithEvents Nutrient As DataDynamics.ActiveReports.Field
    Private WithEvents Result As DataDynamics.ActiveReports.Field
    Private WithEvents Range As DataDynamics.ActiveReports.Field
    ''' <summary>
    ''' Status and Comments are also filled for each row in FetchData, but no Detail text box has
    ''' either of them as its DataField.
    ''' </summary>
    Private WithEvents Status As DataDynamics.ActiveReports.Field
    Private WithEvents Comments As DataDynamics.ActiveReports.Field
    ''' <summary>
    ''' text_Status has no DataField. ReportStart stretches it across the whole status area, so its
    ''' bottom border underlines the bar row.
    ''' </summary>
    Private WithEvents text_Status As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The footer text boxes get their text only in ReportStart, and only when a soil texture ID or
    ''' a soil colour exists.
    ''' </summary>
    Friend WithEvents txtSoilColour As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtSoilTexture As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The coloured bar. Detail_Format sets its colour, visibility and width for each row from the
    ''' adjusted status.
    ''' </summary>
    Private WithEvents text_Graph As DataDynamics.ActiveReports.TextBox
#Disable Warning BC42101 ' XML comment block is not well-formed XML
    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
#Enable Warning BC42101 ' XML comment block is not well-formed XML
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptAnalysisResultsQuickPTA))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_Status = New DataDynamics.ActiveReports.TextBox
        Me.text_Nutrient = New DataDynamics.ActiveReports.TextBox
        Me.text_Result = New DataDynamics.ActiveReports.TextBox
        Me.text_Range = New DataDynamics.ActiveReports.TextBox
        Me.text_Graph = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.label_Nutrient = New DataDynamics.ActiveReports.Label
        Me.label_Result = New DataDynamics.ActiveReports.Label
        Me.label_Range = New DataDynamics.ActiveReports.Label
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.txtSoilColour = New DataDynamics.ActiveReports.TextBox
        Me.txtSoilTexture = New DataDynamics.ActiveReports.TextBox
        Me.Nutrient = New DataDynamics.ActiveReports.Field
        Me.Result = New DataDynamics.ActiveReports.Field
        Me.Range = New DataDynamics.ActiveReports.Field
        Me.Status = New DataDynamics.ActiveReports.Field
        Me.Comments = New DataDynamics.ActiveReports.Field
        CType(Me.text_Status, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Nutrient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Range, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Graph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Nutrient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Range, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSoilColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSoilTexture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Status, Me.text_Nutrient, Me.text_Result, Me.text_Range, Me.text_Graph})
        Me.Detail.Height = 0.1666667!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'text_Status
        '
        Me.text_Status.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Status.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Status.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Status.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Status.Border.RightColor = System.Drawing.Color.Black
        Me.text_Status.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Status.Border.TopColor = System.Drawing.Color.Black
        Me.text_Status.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Status.Height = 0.1875!
        Me.text_Status.Left = 3.052083!
        Me.text_Status.Name = "text_Status"
        Me.text_Status.Style = "text-align: center; font-size: 8pt; vertical-align: middle; "
        Me.text_Status.Text = Nothing
        Me.text_Status.Top = 0.0!
        Me.text_Status.Width = 3.5!
        '
        'text_Nutrient
        '
        Me.text_Nutrient.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Nutrient.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Nutrient.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Nutrient.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Nutrient.Border.RightColor = System.Drawing.Color.Black
        Me.text_Nutrient.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Nutrient.Border.TopColor = System.Drawing.Color.Black
        Me.text_Nutrient.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Nutrient.DataField = "Nutrient"
        Me.text_Nutrient.Height = 0.1875!
        Me.text_Nutrient.Left = 0.0!
        Me.text_Nutrient.Name = "text_Nutrient"
        Me.text_Nutrient.Style = "font-size: 8pt; vertical-align: middle; "
        Me.text_Nutrient.Text = Nothing
        Me.text_Nutrient.Top = 0.0!
        Me.text_Nutrient.Width = 2.35!
        '
        'text_Result
        '
        Me.text_Result.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Result.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Result.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Result.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.Border.RightColor = System.Drawing.Color.Black
        Me.text_Result.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.Border.TopColor = System.Drawing.Color.Black
        Me.text_Result.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.DataField = "Result"
        Me.text_Result.Height = 0.1875!
        Me.text_Result.Left = 2.364583!
        Me.text_Result.Name = "text_Result"
        Me.text_Result.Style = "text-align: center; font-size: 8pt; vertical-align: middle; "
        Me.text_Result.Text = Nothing
        Me.text_Result.Top = 0.0!
        Me.text_Result.Width = 0.59375!
        '
        'text_Range
        '
        Me.text_Range.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Range.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Range.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Range.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Range.Border.RightColor = System.Drawing.Color.Black
        Me.text_Range.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Range.Border.TopColor = System.Drawing.Color.Black
        Me.text_Range.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Range.DataField = "Range"
        Me.text_Range.Height = 0.1875!
        Me.text_Range.Left = 7.375!
        Me.text_Range.Name = "text_Range"
        Me.text_Range.Style = "text-align: center; font-size: 8pt; vertical-align: middle; "
        Me.text_Range.Text = Nothing
        Me.text_Range.Top = 0.0!
        Me.text_Range.Width = 1.0!
        '
        'text_Graph
        '
        Me.text_Graph.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Graph.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Graph.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Graph.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Graph.Border.RightColor = System.Drawing.Color.Black
        Me.text_Graph.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Graph.Border.TopColor = System.Drawing.Color.Black
        Me.text_Graph.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Graph.CanGrow = False
        Me.text_Graph.Height = 0.0625!
        Me.text_Graph.Left = 3.114583!
        Me.text_Graph.Name = "text_Graph"
        Me.text_Graph.Style = "ddo-char-set: 0; font-size: 8.25pt; vertical-align: middle; "
        Me.text_Graph.Text = Nothing
        Me.text_Graph.Top = 0.0625!
        Me.text_Graph.Width = 0.6875!
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.label_Nutrient, Me.label_Result, Me.label_Range})
        Me.ReportHeader.Height = 0.28125!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'label_Nutrient
        '
        Me.label_Nutrient.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Nutrient.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Nutrient.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Nutrient.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Nutrient.Border.RightColor = System.Drawing.Color.Black
        Me.label_Nutrient.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Nutrient.Border.TopColor = System.Drawing.Color.Black
        Me.label_Nutrient.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Nutrient.Height = 0.188!
        Me.label_Nutrient.HyperLink = Nothing
        Me.label_Nutrient.Left = 0.0!
        Me.label_Nutrient.Name = "label_Nutrient"
        Me.label_Nutrient.Style = "ddo-char-set: 1; font-weight: bold; font-size: 8pt; vertical-align: bottom; "
        Me.label_Nutrient.Text = "Nutrient"
        Me.label_Nutrient.Top = 0.09375!
        Me.label_Nutrient.Width = 2.35!
        '
        'label_Result
        '
        Me.label_Result.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Result.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Result.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Result.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Result.Border.RightColor = System.Drawing.Color.Black
        Me.label_Result.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Result.Border.TopColor = System.Drawing.Color.Black
        Me.label_Result.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Result.Height = 0.1875!
        Me.label_Result.HyperLink = Nothing
        Me.label_Result.Left = 2.364583!
        Me.label_Result.Name = "label_Result"
        Me.label_Result.Style = "ddo-char-set: 1; text-align: center; font-weight: bold; font-size: 8pt; vertical-" &
            "align: bottom; "
        Me.label_Result.Text = "Result"
        Me.label_Result.Top = 0.09375!
        Me.label_Result.Width = 0.59375!
        '
        'label_Range
        '
        Me.label_Range.Border.BottomColor = System.Drawing.Color.Black
        Me.label_Range.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Range.Border.LeftColor = System.Drawing.Color.Black
        Me.label_Range.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.label_Range.Border.RightColor = System.Drawing.Color.Black
        Me.label_Range.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Range.Border.TopColor = System.Drawing.Color.Black
        Me.label_Range.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.label_Range.Height = 0.1875!
        Me.label_Range.HyperLink = Nothing
        Me.label_Range.Left = 7.375!
        Me.label_Range.Name = "label_Range"
        Me.label_Range.Style = "ddo-char-set: 1; text-align: center; font-weight: bold; font-size: 8pt; vertical-" &
            "align: bottom; "
        Me.label_Range.Text = "Sufficiency Range"
        Me.label_Range.Top = 0.09375!
        Me.label_Range.Width = 1.0!
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtSoilColour, Me.txtSoilTexture})
        Me.ReportFooter.Height = 0.5416667!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'txtSoilColour
        '
        Me.txtSoilColour.Border.BottomColor = System.Drawing.Color.Black
        Me.txtSoilColour.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSoilColour.Border.LeftColor = System.Drawing.Color.Black
        Me.txtSoilColour.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSoilColour.Border.RightColor = System.Drawing.Color.Black
        Me.txtSoilColour.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSoilColour.Border.TopColor = System.Drawing.Color.Black
        Me.txtSoilColour.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSoilColour.Height = 0.1875!
        Me.txtSoilColour.Left = 0.0!
        Me.txtSoilColour.Name = "txtSoilColour"
        Me.txtSoilColour.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.txtSoilColour.Text = Nothing
        Me.txtSoilColour.Top = 0.0625!
        Me.txtSoilColour.Width = 3.875!
        '
        'txtSoilTexture
        '
        Me.txtSoilTexture.Border.BottomColor = System.Drawing.Color.Black
        Me.txtSoilTexture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSoilTexture.Border.LeftColor = System.Drawing.Color.Black
        Me.txtSoilTexture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSoilTexture.Border.RightColor = System.Drawing.Color.Black
        Me.txtSoilTexture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSoilTexture.Border.TopColor = System.Drawing.Color.Black
        Me.txtSoilTexture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSoilTexture.Height = 0.1875!
        Me.txtSoilTexture.Left = 0.0!
        Me.txtSoilTexture.Name = "txtSoilTexture"
        Me.txtSoilTexture.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.txtSoilTexture.Text = Nothing
        Me.txtSoilTexture.Top = 0.2708333!
        Me.txtSoilTexture.Width = 3.875!
        '
        'Nutrient
        '
        Me.Nutrient.DefaultValue = Nothing
        Me.Nutrient.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Nutrient.Formula = Nothing
        Me.Nutrient.Name = "Nutrient"
        Me.Nutrient.Tag = Nothing
        '
        'Result
        '
        Me.Result.DefaultValue = Nothing
        Me.Result.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Result.Formula = Nothing
        Me.Result.Name = "Result"
        Me.Result.Tag = Nothing
        '
        'Range
        '
        Me.Range.DefaultValue = Nothing
        Me.Range.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Range.Formula = Nothing
        Me.Range.Name = "Range"
        Me.Range.Tag = Nothing
        '
        'Status
        '
        Me.Status.DefaultValue = Nothing
        Me.Status.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Status.Formula = Nothing
        Me.Status.Name = "Status"
        Me.Status.Tag = Nothing
        '
        'Comments
        '
        Me.Comments.DefaultValue = Nothing
        Me.Comments.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Comments.Formula = Nothing
        Me.Comments.Name = "Comments"
        Me.Comments.Tag = Nothing
        '
        'rptAnalysisResultsQuickPTA
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Nutrient)
        Me.CalculatedFields.Add(Me.Result)
        Me.CalculatedFields.Add(Me.Range)
        Me.CalculatedFields.Add(Me.Status)
        Me.CalculatedFields.Add(Me.Comments)
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-wei" &
                    "ght: bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; fo" &
                    "nt-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inher" &
                    "it; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-wei" &
                    "ght: bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.text_Status, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Nutrient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Result, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Range, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Graph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Nutrient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Result, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Range, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSoilColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSoilTexture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

#Region " Custom Code "

    ''' <summary>
    ''' Prefix for the runtime header labels, e.g. "label_GraphRange3".
    ''' </summary>
    Private Const m_fieldName As String = "GraphRange"

    ''' <summary>
    ''' The source of the sample type, lab test, evaluation IDs and analyte collections that every
    ''' query below reads.
    ''' </summary>
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters

    ''' <summary>
    ''' The caller's print width. ReportStart applies it and measures the range and status columns
    ''' from it.
    ''' </summary>
    Private m_printWidth As Single = 0.0!

    ''' <summary>
    ''' Filled by getDataColelction during ReportStart and then read in order by FetchData, one
    ''' entry per printed row.
    ''' </summary>
    Private m_reportLineCollection As New ArrayList
    Private m_line As Int32 = 0
    ''' <summary>
    ''' Shared between FetchData and Detail_Format: FetchData sets it to the row being printed, and
    ''' to Nothing after the last row.
    ''' </summary>
    Private m_reportLine As ReportLine = Nothing
    ''' <summary>
    ''' The width between the Result column and the range column. ReportStart sets it, and
    ''' Detail_Format scales the bar against it.
    ''' </summary>
    Private m_resultWidth As Single

    Private m_dataUtil As New Data.DataUtil

    ''' <summary>
    ''' Set only by SetUpHeaderAndDetailFields. It selects the three-band header, the bar divisor of
    ''' 40 instead of 50, and how sufficiency bounds are combined.
    ''' </summary>
    Private _bEvalIsLabMatePlus As Boolean = False

    ''' <summary>
    ''' When False, ReportStart blanks the range header and FetchData leaves every row's range
    ''' empty.
    ''' </summary>
    Private m_ShowSufficiencyRange As Boolean = True

    ''' <summary>
    ''' Holds one printed row, with its lab result and the range data resolved by
    ''' GetDataAnalyteStatus.
    ''' </summary>
    Private Class ReportLine

        Public analyteID As Int64
        Public analyte As String
        Public analyteType As Data.AnalyteTypes
        Public reportDecimalPlaces As Int32
        Public reportDecimalPlacesFormat As String
        Public localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte
        ''' <summary>
        ''' Set by the first range row that contains the result. Later rows cannot change the
        ''' rating, status or comments.
        ''' </summary>
        Public analyteRangeFound As Boolean = False
        Public analyteRating As Object = Nothing
        Public analyteStatus As String = ""
        Public analyteComments As String = ""
        ''' <summary>
        ''' True once a rating-0 row, or for LabMatePlus a "Rpt" row, has supplied bounds. FetchData
        ''' prints the range only when this is set.
        ''' </summary>
        Public sufficentOK As Boolean = False
        Public sufficentLower As Double
        Public sufficentUpper As Double

    End Class

    ''' <summary>
    ''' The fields are stored before InitializeComponent and are read later in ReportStart, after
    ''' the designer layout exists.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single, ByVal ShowSufficiencyRange As Boolean)

        m_localRecommendationEvaluation = localRecommendationEvaluation
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth

        m_ShowSufficiencyRange = ShowSufficiencyRange

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' This overload leaves m_ShowSufficiencyRange at its default of True.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)

        m_localRecommendationEvaluation = localRecommendationEvaluation
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth

        InitializeComponent()

    End Sub

#End Region

#Region " Report Events "

    ''' <summary>
    ''' ReportStart lays out the columns, builds the header bands, collects the rows, then adds the
    ''' depth to the header and fills the soil footer. The layout must come first, because the bar
    ''' width and header bands depend on m_resultWidth.
    ''' </summary>
    Private Sub rptAnalysisResultsQuickPTA_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        MyBase.PrintWidth = m_printWidth
        ' Right-aligns the range column against the print width. With a width of 9.0 and a column
        ' width of 1.0, Left is about 7.9993.
        label_Range.Left = m_printWidth - label_Range.Width - 0.00069444446!
        text_Range.Left = label_Range.Left
        ' resultLeft is the right edge of the Result column. The status area, bar and header bands
        ' all start here.
        Dim resultLeft = text_Result.Left + text_Result.Width
        ' The status area spans from the end of Result (2.364583 + 0.59375 = 2.958333) to the
        ' range column, about 5.041 at a print width of 9.0.
        m_resultWidth = (text_Range.Left - resultLeft)

        ' The bar starts at the left edge of the status area, so a status of zero gives a bar with
        ' no width at that point.
        text_Graph.Left = resultLeft

        text_Status.Left = resultLeft
        text_Status.Width = m_resultWidth

        ' The header is split into five equal bands, each about 1.008 wide at a print width of
        ' 9.0.
        SetUpHeaderAndDetailFields((m_resultWidth / 5), resultLeft)


        ' This hides only the header text; FetchData also blanks each row's range when the flag is
        ' off.
        If Not m_ShowSufficiencyRange Then
            label_Range.Text = ""
        End If

        ' This must run after SetUpHeaderAndDetailFields, because that call sets
        ' _bEvalIsLabMatePlus, and GetDataAnalyteStatus reads the flag while it builds each line.
        getDataColelction()

        ' Resets the cursor so FetchData starts at the first collected line.
        m_line = 0

        ' The sample depth is added to the Nutrient header only for soil samples.
        If Me.m_localRecommendationEvaluation.SampleType = Recommendation.SampleTypes.Soil Then

            Dim db = New Linq.SoilMate_LinqDataContext(g_connectionString)

            ' The lab test ID is copied into a local variable so the query compares against a
            ' plain integer.
            Dim labTestID As Int32 = Me.m_localRecommendationEvaluation.LabTestID
            Dim dr = (From x In db.LabTestPreloggeds
                     Where x.LabTestID = labTestID).FirstOrDefault

            ' The depth is appended only when a prelogged row exists for the lab test.
            If Not dr Is Nothing Then label_Nutrient.Text &= " (Depth " & dr.SampleDepthFrom.ToString & " - " & dr.SampleDepthTo.ToString & ")"

            db = Nothing
        End If

        ' hasSoilColour gives "" when no colour analyte is found. That empty value, together with
        ' the texture ID, decides whether the footer is shown.
        Dim hasSoilColour As String = ""

        hasSoilColour = Me.hasSoilColour(m_localRecommendationEvaluation.LabTest.ID)

        'Soil Texture
        If m_localRecommendationEvaluation.LabTest.getSMEASoilTextureID.HasValue Or hasSoilColour <> "" Then
            Dim db = New Linq.SoilMate_LinqDataContext(g_connectionString)
            ' This text stays only when there is a colour but no texture ID.
            Dim SoilTexture As String = "[Not reported]"

            If m_localRecommendationEvaluation.LabTest.getSMEASoilTextureID.HasValue Then
                ' If the texture ID has no description, FirstOrDefault gives Nothing and nothing
                ' prints after the colon.
                SoilTexture = (From x In db.Ref_SoilTextures
                              Where x.SoilTextureID = m_localRecommendationEvaluation.LabTest.getSMEASoilTextureID
                              Select x.Description).FirstOrDefault

            End If


            txtSoilColour.Text = "Soil Colour : " & hasSoilColour
            txtSoilTexture.Text = "Soil Texture : " & SoilTexture

            ' This height fits both text boxes. The texture box ends at 0.2708333 + 0.1875, which
            ' is about 0.458.
            ReportFooter.Height = 0.542!

            db = Nothing

        Else

            ' A zero height removes the footer's blank space when there is nothing to show.
            ReportFooter.Height = 0.0

        End If

    End Sub

    ''' <summary>
    ''' Reads the first lab test analyte whose reference description contains "colour". Text results
    ''' are mapped through the import alias table, and numeric results print as they are. Returns ""
    ''' when no colour analyte exists.
    ''' </summary>
    Private Function hasSoilColour(ByVal myLabTestID As Int32) As String

        ' Starts as "" so that a lab test with no colour analyte returns an empty string.
        Dim soilColour As String = ""

        Dim db = New Linq.SoilMate_LinqDataContext(g_connectionString)
        ' The first query collects every reference analyte whose description contains "colour".
        ' The second keeps this lab test's results for those analytes.
        Dim colourAnalyteIDs As List(Of Int32) = (From x In db.Ref_Analytes
                Where x.Description.Contains("colour")
                Select x.AnalyteID).ToList

        Dim labTestAnalytes As List(Of Linq.LabTestAnalyte) = (From x In db.LabTestAnalytes
              Where x.LabTestID = myLabTestID And colourAnalyteIDs.Contains(x.AnalyteID)
              Select x).ToList

        ' When several colour analytes have results, First takes whichever row the query returned
        ' first, because no ordering is applied.
        If labTestAnalytes.Count > 0 Then
            If Not labTestAnalytes.First.ResultText Is Nothing Then
                If labTestAnalytes.First.ResultText.ToString <> "" Then
                    ' With no alias match this yields Nothing. The caller's <> "" test treats that
                    ' as absent.
                    soilColour = (From x In db.AnalyteSoilColourImports
                                    Where x.ImportAlias = labTestAnalytes.First.ResultText.ToString
                                    Select x.Ref_SoilColour.Description).FirstOrDefault

                Else
                    ' ResultText is present but empty, so the numeric ResultValue is used if it
                    ' has text.
                    If labTestAnalytes.First.ResultValue.ToString <> "" Then
                        soilColour = labTestAnalytes.First.ResultValue.ToString
                    End If

                End If

            Else
                ' With no ResultText at all, the numeric value is used as it is.
                soilColour = labTestAnalytes.First.ResultValue.ToString
            End If
        End If

        db = Nothing

        Return soilColour

    End Function


    ''' <summary>
    ''' FetchData serves one collected line per call. It copies the line into the calculated fields
    ''' and advances the cursor. Detail_Format then reads m_reportLine for that same row.
    ''' </summary>
    Private Sub rptAnalysisResultsQuickPTA_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData

        ' Cleared first so Detail_Format skips formatting once the data runs out.
        m_reportLine = Nothing

        ' EOF is raised once every collected line has been served.
        If Not m_line < m_reportLineCollection.Count Then

            eArgs.EOF = True
        Else

            ' The ArrayList is untyped, so each item is cast back to ReportLine.
            m_reportLine = DirectCast(m_reportLineCollection.Item(m_line), ReportLine)

            eArgs.EOF = False

            Nutrient.Value = m_reportLine.analyte

            ' A result of 9999999 prints blank, the same as a missing one. GetDataAnalyteStatus
            ' also skips sufficiency for that value.
            If Data.DataUtil.isBlank(m_reportLine.localRecommendationEvaluationAnalyte.analyteResult) Or m_reportLine.localRecommendationEvaluationAnalyte.analyteResult.ToString = "9999999" Then
                Result.Value = ""
            Else
                ' The per-analyte format string from getDataColelction sets the separators and
                ' decimals, e.g. 12.345 with "#,##0.0" prints "12.3".
                Result.Value = Format(m_reportLine.localRecommendationEvaluationAnalyte.analyteResult, m_reportLine.reportDecimalPlacesFormat)

            End If

            Status.Value = m_reportLine.analyteStatus

            ' Both the sufficiency flag on the line and the report option must be set. Otherwise
            ' the range cell prints blank.
            If m_reportLine.sufficentOK And m_ShowSufficiencyRange = True Then
                Range.Value = m_reportLine.sufficentLower.ToString(m_reportLine.reportDecimalPlacesFormat) _
                    & " - " & m_reportLine.sufficentUpper.ToString(m_reportLine.reportDecimalPlacesFormat)
            Else
                Range.Value = ""
            End If

            Dim trimmed As Boolean = True

            ' Each suffix is stripped in a fixed order, so more passes are needed. For "abc" &
            ' vbCrLf & " ", the first pass removes the space and the second removes the CR/LF. The
            ' trimmed text is stored back on the line.
            Do While trimmed
                trimmed = False

                ' The order matters: vbCrLf is tried before vbCr and vbLf, so a trailing CR/LF
                ' pair is removed as one unit.
                For Each str As String In New String() {vbCrLf, vbCr, vbLf, ControlChars.Tab, " "}
                    Do While m_reportLine.analyteComments.EndsWith(str)
                        m_reportLine.analyteComments = m_reportLine.analyteComments.Substring(0, m_reportLine.analyteComments.Length - str.Length)
                        trimmed = True
                    Loop

                Next
            Loop

            Comments.Value = m_reportLine.analyteComments

            ' The cursor advances only when a line was served, so the next call either serves the
            ' next line or raises EOF.
            m_line += 1

        End If

    End Sub

    ''' <summary>
    ''' Returns the first scenario analyte, in collection order, that shares this analyte's group
    ''' and belongs to the same recommendation evaluation. It returns Nothing when there is no group
    ''' or no such analyte.
    ''' </summary>
    Private Function isAdjusted(ByVal myAnalyteID As Int32, myLREA As Recommendation.localRecommendationEvaluationAnalyte) As Recommendation.localRecommendationEvaluationAnalyte

        ' r stays Nothing unless a matching group member is found in the scenario collection.
        Dim r As Recommendation.localRecommendationEvaluationAnalyte = Nothing

        Dim db = New Linq.SoilMate_LinqDataContext(g_connectionString)

        ' Only the first group row for the analyte is used. An analyte with no group gives no
        ' value, and the function returns Nothing.
        Dim groupID As Nullable(Of Int32) = (From x In db.AnalyteGroupAnalytes
             Where x.AnalyteID = myAnalyteID
             Select x.AnalyteGroupID).FirstOrDefault


        If groupID.HasValue Then


            ' These are the analyte IDs recorded against the same recommendation evaluation as
            ' myLREA's scenario.
            Dim evaluationAnalyteIDs As List(Of Int32) = (From x In db.RecommendationEvaluationAnalytes
                    Where x.RecommendationEvaluationID = myLREA.localRecommendationEvaluationScenario.localRecommendationEvaluation.RecommendationEvaluationID
                    Select x.AnalyteID).ToList

            ' These are the other members of the group that also belong to that evaluation.
            ' Distinct removes repeats before the nested loop.
            Dim dr As IEnumerable(Of Int32) = (From x In db.AnalyteGroupAnalytes
                                                  Where x.AnalyteGroupID = groupID And x.AnalyteID <> myAnalyteID And evaluationAnalyteIDs.Contains(x.AnalyteID)
                                                  Select x.AnalyteID).ToList().Distinct()

            If Not dr Is Nothing Then

                ' The scenario's collection order decides the match. Its first analyte that
                ' appears in dr wins, whatever order dr is in.
                For Each LREA As Recommendation.localRecommendationEvaluationAnalyte In myLREA.localRecommendationEvaluationScenario.localRecommendationEvaluationAnalyteCollection

                    For Each i As Int32 In dr

                        If LREA.analyteID = i Then
                            r = LREA
                            Return r

                        End If

                    Next
                Next
            End If

        End If


        Return r

    End Function

    ''' <summary>
    ''' Detail_Format runs for each row after FetchData. It decides whether the bar shows and sizes
    ''' it from the adjusted status of the analyte or of a group member.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format


        ' After EOF there is no line to format, so the bar is left as it was.
        If m_reportLine Is Nothing Then
            Exit Sub
        End If
        Dim db = New Linq.SoilMate_LinqDataContext(g_connectionString)

        Dim lrea = m_reportLine.localRecommendationEvaluationAnalyte

        Dim bNormalGraphStatus As Boolean = False

        ' This query collects the evaluation's ranges for this analyte with graph range ID 3.
        ' Their ratings decide bNormalGraphStatus below.
        Dim qGR = (From x In db.EvaluationAnalyteRanges
                                        Where x.EvaluationID = m_localRecommendationEvaluation.EvaluationID _
                                        And x.AnalyteID = m_reportLine.localRecommendationEvaluationAnalyte.analyteID _
                                        And x.GraphRangeID = 3
                                        Select x
                                        )

        ' The query object is never Nothing, so the Count test is what decides whether any ratings
        ' are checked.
        If Not qGR Is Nothing Then
            If qGR.Count > 0 Then
                ' Any range in the normal band rated 0 means the bar is drawn. If every one is
                ' non-zero, it is hidden.
                For Each dv As Linq.EvaluationAnalyteRange In qGR
                    If dv.Ref_AnalyteStatus.Rating = 0 Then
                        bNormalGraphStatus = False
                        Exit For
                    Else
                        bNormalGraphStatus = True
                    End If

                Next

            End If
        End If


        'find adjusted 
        If lrea.adjustedGraphRangeID = 0 Then
            ' With no adjusted graph range of its own, the analyte borrows a group member's
            ' evaluation analyte. If none is found, lrea becomes Nothing.
            lrea = isAdjusted(m_reportLine.localRecommendationEvaluationAnalyte.analyteID, lrea)
        End If

        ' The bar is hidden when no adjusted graph range exists, even after the group lookup, or
        ' when every normal-band range is non-zero rated. Width is zeroed because the same control
        ' is reused for every row.
        If (lrea Is Nothing OrElse lrea.adjustedGraphRangeID = 0) Or bNormalGraphStatus Then

            text_Graph.Visible = False
            text_Graph.Width = 0
        Else
            text_Graph.Visible = True

            ' The colour comes from whichever evaluation analyte was chosen, which may be the
            ' group member found above.
            text_Graph.BackColor = lrea.adjustedAnalyteStatusColour

            If _bEvalIsLabMatePlus Then
                Dim dGtWidth As Double = 0.0
                ' Example: with m_resultWidth 5.04 and status 30, the width is 3.78. Status 40
                ' would give 5.04, which is capped at 4.0.
                dGtWidth = ((m_resultWidth * lrea.adjustedAnalyteStatus) / 40)
                If dGtWidth > 4.0 Then dGtWidth = 4.0
                text_Graph.Width = dGtWidth
            Else
                ' Example: with m_resultWidth 5.04 and status 25, the width is 2.52.
                text_Graph.Width = ((m_resultWidth * lrea.adjustedAnalyteStatus) / 50)

            End If
        End If

    End Sub


    ''' <summary>
    ''' BeforePrint runs after Format, so the bar width set there is final. Only vertical placement
    ''' is adjusted here.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint

        ' Every Detail control is cast to TextBox, so adding any other control type to Detail
        ' throws here. Controls at top 0 stretch to the section height, and the rest are centred.
        ' For example, at height 0.1875 the 0.0625 bar sits at top 0.0625.
        For Each c As DataDynamics.ActiveReports.TextBox In Detail.Controls

            If c.Top = 0.0 Then
                c.Height = Detail.Height
            Else
                c.Top = (Detail.Height - c.Height) / 2
            End If

        Next

    End Sub

    ''' <summary>
    ''' getDataColelction builds m_reportLineCollection from the recommendation's analyte rows. Each
    ''' row passes the view check, the blank-result check and the status check. GetDataAnalyteStatus
    ''' fills the range data before the keep-or-drop test.
    ''' </summary>
    Private Sub getDataColelction()

        ' A new list is created each time, so calling this again replaces the earlier lines rather
        ' than adding to them.
        m_reportLineCollection = New ArrayList()

        ' The rows are printed in the order of dtRecommendationAnalytes. Nothing here sorts them.
        For Each r As DataRow In m_localRecommendationEvaluation.localRecommendation.dtRecommendationAnalytes.Rows

            Dim analyteID As Int64 = CType(r("AnalyteID"), Int64)

            ' viewAnalyteCalc must approve the analyte for this evaluation before it is considered
            ' at all.
            If m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.viewAnalyteCalc(analyteID, m_localRecommendationEvaluation.EvaluationID) Then

                Dim LoalAnalyte As Recommendation.localRecommendationEvaluationAnalyte = m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(analyteID)

                ' GetDataAnalyteStatus converts the result to Double, so blank results must be
                ' filtered out before it is called.
                If Not LoalAnalyte Is Nothing AndAlso Not Data.DataUtil.isBlank(LoalAnalyte.analyteResult) Then

                    Dim newReportLine As New ReportLine

                    newReportLine.analyteID = analyteID
                    newReportLine.analyte = CType(r("Description"), String)

                    ' AnalyteTypeID is cast directly to the enum, so a value outside the enum is
                    ' kept as its number.
                    newReportLine.analyteType = CType(r("AnalyteTypeID"), Data.AnalyteTypes)

                    newReportLine.reportDecimalPlaces = CType(r("ReportDecimalPlaces"), Int32)
                    newReportLine.reportDecimalPlacesFormat = "#,##0"
                    ' Example: 2 decimal places gives "#,##0.00", so 1234.5 prints as "1,234.50".
                    ' With 0 places it stays "#,##0".
                    If newReportLine.reportDecimalPlaces > 0 Then
                        newReportLine.reportDecimalPlacesFormat &= "." & StrDup(newReportLine.reportDecimalPlaces, "0")
                    End If

                    newReportLine.localRecommendationEvaluationAnalyte = LoalAnalyte

                    GetDataAnalyteStatus(newReportLine)

                    ' The DBNull test avoids a failed cast when no adjusted status was stored.
                    Dim str As String
                    str = ""
                    If LoalAnalyte.adjustedAnalyteStatus IsNot DBNull.Value Then str = CType(LoalAnalyte.adjustedAnalyteStatus, String)

                    ' A line is printed only if it has a sufficiency range or an adjusted status.
                    ' An analyte with neither is dropped.
                    If newReportLine.sufficentOK Or str <> "" Then
                        m_reportLineCollection.Add(newReportLine)
                    End If
                End If


            End If


        Next

    End Sub

    ''' <summary>
    ''' This returns False for every analyte, so the And test in GetDataAnalyteStatus is never true.
    ''' </summary>
    Private Function shouldHideAnalyte(ByVal myAnalyteID As Int32) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' GetDataAnalyteStatus loads the evaluation's ranges for the analyte through the stored
    ''' procedure. When there are none, it retries with a group member that has ranges. It then
    ''' walks the rows to set the sufficiency bounds and the first containing range's rating, status
    ''' and comments. For the cotton model it then replaces the bounds.
    ''' </summary>
    Private Sub GetDataAnalyteStatus(ByVal ReportLine As ReportLine)

        Dim spName = "sp_EvaluationAnalyteRangeAnalyteStatus_Select"

        ' The conversion throws on a non-numeric result. getDataColelction filters only blank
        ' results before calling this.
        Dim resultValue As Double = CType(ReportLine.localRecommendationEvaluationAnalyte.analyteResult, Double)

        ' A bound of 1 gives a two-element array: the evaluation ID and the analyte ID.
        Dim spParameters = New SqlClient.SqlParameter(1) {}
        spParameters(0) = New SqlClient.SqlParameter("@EvaluationID", m_localRecommendationEvaluation.EvaluationID)
        spParameters(1) = New SqlClient.SqlParameter("@AnalyteID", ReportLine.analyteID)

        Dim db = New Linq.SoilMate_LinqDataContext(g_connectionString)

        Dim dt As DataTable = m_dataUtil.GetDataSP(spName, spParameters)

        ' When the stored procedure gives no table, the line keeps its defaults: no range, no
        ' status and sufficentOK False.
        If dt Is Nothing Then Exit Sub

        ' And evaluates both sides, so the associated collection count is read even when
        ' shouldHideAnalyte is False.
        If shouldHideAnalyte(ReportLine.analyteID) And m_localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 1 Then
            Exit Sub
        End If

        ' When the evaluation has no ranges for this analyte, fall back to a group member that
        ' does have ranges for this evaluation.
        If dt.Rows.Count = 0 Then

            Dim groupAnalyteID As Object = Nothing

            ' A failed view lookup is treated the same as no group, so the fallback is skipped.
            Try
                groupAnalyteID = m_dataUtil.GetDBField("vw_AnalyteGroupAnalyte", "AnalyteID", "GroupAnalyteID", ReportLine.analyteID)

            Catch ex As Exception
                groupAnalyteID = Nothing
            End Try

            If Not Data.DataUtil.isBlank(groupAnalyteID) Then
                Dim groupID As Nullable(Of Int32) = (From x In db.AnalyteGroupAnalytes
                    Where x.AnalyteID = ReportLine.analyteID
                    Select x.AnalyteGroupID).FirstOrDefault

                If groupID.HasValue Then

                    ' These are the IDs of every analyte that has at least one range in this
                    ' evaluation.
                    Dim AE As List(Of Int32) = (From x In db.EvaluationAnalyteRanges
                                                    Where x.EvaluationID = m_localRecommendationEvaluation.EvaluationID
                                                    Select x.AnalyteID).Distinct.ToList()

                    ' This takes the first member of the analyte's group that has ranges here. It
                    ' becomes the analyte whose ranges are used.
                    Dim qAl As Nullable(Of Int32) = (From x In db.AnalyteGroupAnalytes
                                                    Where x.AnalyteGroupID = groupID And AE.Contains(x.AnalyteID)
                                                    Select x.AnalyteID).FirstOrDefault

                    If Not qAl Is Nothing Then

                        groupAnalyteID = qAl

                    End If


                End If


                ' Overwriting this parameter matters beyond the retry: the range loop below reads
                ' spParameters(1).Value as the analyte whose ranges are being matched.
                spParameters(1) = New SqlClient.SqlParameter("@AnalyteID", groupAnalyteID)

                ' The retry uses the same procedure. If it returns no rows, the loop below does
                ' nothing and the line keeps its defaults.
                dt = m_dataUtil.GetDataSP(spName, spParameters)

                If dt Is Nothing Then Exit Sub

            End If

        End If

        Dim bHideRating As Boolean = False


        Dim higherRange As Nullable(Of Double)
        Dim lowerRange As Nullable(Of Double)

        Dim rangeLowerLevel As Double
        Dim rangeUpperLevel As Double

        For Each drResult As DataRow In dt.Rows

            ' These are implicit conversions from the row values to Double, used to match the
            ' range row in the table below.
            rangeLowerLevel = drResult("LowerLevel")
            rangeUpperLevel = drResult("UpperLevel")

            ' spParameters(1) may hold the group fallback analyte by now, so the match is made
            ' against that analyte's ranges rather than the original one.
            Dim analyteRange = db.EvaluationAnalyteRanges.Where(Function(x) x.AnalyteID = CInt(spParameters(1).Value) _
                                                And x.EvaluationID = CInt(spParameters(0).Value) _
                                                And x.LowerLevel = rangeLowerLevel _
                                                And x.UpperLevel = rangeUpperLevel
                                                ).Select(Function(x) New With {.AnalyteStatusID = x.AnalyteStatusID, .GraphRangeID = x.GraphRangeID}).FirstOrDefault

            ' A row with no matching table entry skips the graph range 3 tracking, but still
            ' counts for sufficiency and status.
            If Not analyteRange Is Nothing Then


                ' Over the graph range 3 rows, lowerRange and higherRange track the smallest lower
                ' and largest upper bound. For example, rows 10-20 and 15-30 give 10 to 30.
                If analyteRange.GraphRangeID = 3 Then
                    If Not lowerRange.HasValue Then lowerRange = drResult("LowerLevel")
                    If Not higherRange.HasValue Then higherRange = drResult("UpperLevel")

                    If drResult("LowerLevel") < lowerRange Then
                        lowerRange = drResult("LowerLevel")
                        bHideRating = True
                    End If

                    If drResult("UpperLevel") > higherRange Then
                        higherRange = drResult("UpperLevel")
                        bHideRating = True
                    End If

                End If

            End If


            Dim sufficientLower As Double = CType(drResult("LowerLevel"), Double)
            ' DataRow column lookup is case-insensitive when the name is unique, so "Upperlevel"
            ' reads the UpperLevel column.
            Dim sufficientUpper As Double = CType(drResult("Upperlevel"), Double)

            'Do sufficency check
            If Not Data.DataUtil.isBlank(drResult("Rating")) AndAlso drResult("Rating") = 0 AndAlso resultValue <> 9999999 Then

                ' Outside LabMatePlus, rating-0 rows are merged into one span. For example, 10-20
                ' then 18-35 gives 10-35. For LabMatePlus, each rating-0 row replaces the bounds,
                ' so the last one wins.
                If ReportLine.sufficentOK And Not _bEvalIsLabMatePlus Then
                    ReportLine.sufficentLower = Math.Min(sufficientLower, ReportLine.sufficentLower)
                    ReportLine.sufficentUpper = Math.Max(sufficientUpper, ReportLine.sufficentUpper)

                Else
                    ReportLine.sufficentOK = True
                    ReportLine.sufficentLower = sufficientLower
                    ReportLine.sufficentUpper = sufficientUpper

                End If

            Else
                If _bEvalIsLabMatePlus Then
                    ' For LabMatePlus, a non-zero-rated row whose status is "Rpt" also supplies
                    ' the bounds and marks them for printing.
                    If drResult("AnalyteStatus") = "Rpt" Then
                        ReportLine.sufficentOK = True
                        ReportLine.sufficentLower = sufficientLower
                        ReportLine.sufficentUpper = sufficientUpper
                    End If
                End If

            End If

            ' Only the first row whose inclusive range contains the result sets the rating, status
            ' and comments. A value sitting on a shared bound takes the earlier row.
            If Not ReportLine.analyteRangeFound Then

                ' Both bounds are inclusive. With rows 0-10 and 10-20, a result of 10 takes the
                ' 0-10 row.
                If resultValue >= sufficientLower And resultValue <= sufficientUpper Then

                    ReportLine.analyteRangeFound = True
                    ReportLine.analyteRating = drResult("Rating")
                    ReportLine.analyteStatus = drResult("AnalyteStatus")
                    ' The comments are stored untrimmed here. FetchData strips trailing whitespace
                    ' before printing.
                    ReportLine.analyteComments = drResult("Comments")

                End If

            End If

        Next
        ' For the cotton model the bounds are replaced outright, but sufficentOK is left alone, so
        ' they print only if a range row already set it.
        If m_localRecommendationEvaluation.Evaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_NPlanNCottonPT) Then
            Dim ob As New clsCottonPT

            ' The day count is the sample date minus the planting date, e.g. a sample 45 days
            ' after planting gives 45. It is negative if the sample date comes first.
            Dim daysAfter As Integer = DateDiff(DateInterval.Day, m_localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.PlantingDate.Value, m_localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.SampleDate.Value)
            ob.DaysAfterSowing = daysAfter

            ' The cotton status is looked up by the model parameter ID that
            ' getEvalModelParamIDCotNPT finds for this analyte.
            Dim obCott = ob.ANALYTE_STATUS(getEvalModelParamIDCotNPT(ReportLine.analyteID))

            ReportLine.sufficentLower = obCott.Lower
            ReportLine.sufficentUpper = obCott.Upper

        End If


    End Sub

    ''' <summary>
    ''' Returns the first evaluation model parameter ID linked to this analyte for model 22, taken
    ''' from the reference table.
    ''' </summary>
    Private Function getEvalModelParamIDCotNPT(ByVal myAnalyteID As Int32) As Nullable(Of Int32)

        Dim r As Nullable(Of Int32)

        Dim db = New Linq.SoilMate_LinqDataContext(g_connectionString)

        r = (From x In db.Ref_EvalModelAnalytes
            Where x.EvalModelID = 22 _
            And x.AnalyteID = myAnalyteID
            Select x.EvalModelParameterID).FirstOrDefault

        Return r

    End Function

    ''' <summary>
    ''' _pWidth is the width of one band and _pLeft is the left edge of the first. Both come from
    ''' ReportStart, and _pLeft moves right as each label is added.
    ''' </summary>
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Single, ByVal _pLeft As Single)

        Dim db = New Linq.SoilMate_LinqDataContext(g_connectionString)

        ' LabMatePlus applies only when the evaluation has enterprise 14 and the current licence
        ' allows it.
        Dim qEE = (From x In db.EvaluationEnterprises
                   Where x.EvaluationID = m_localRecommendationEvaluation.EvaluationID _
                   And (x.EnterpriseID = 14 _
                   And g_currentUserLicenceDetail.ShowLabMatePlus())
                   Select x
                   ).FirstOrDefault

        ' Once set, the flag stays True for the life of the report, because nothing here clears
        ' it.
        If Not qEE Is Nothing Then _bEvalIsLabMatePlus = True

        If _bEvalIsLabMatePlus = False Then


            ' getGraphRange must resolve sections 1 to 5, since each band label takes its text
            ' from it.
            For sectionNumber As Int32 = 1 To 5
                ' The band text is the nutrient description of graph range sectionNumber in the
                ' enterprise analyte collection.
                Dim fieldName = m_localRecommendationEvaluation.localRecommendation.EnterpriseAnalyteCollection.getGraphRange(sectionNumber).NutrientDescription
                AddField(m_fieldName & sectionNumber, fieldName, _pWidth, _pLeft)
                ' Each band starts one band width plus a small gap to the right of the one before
                ' it.
                _pLeft = _pLeft + _pWidth + 0.00069444446!
            Next

        Else

            ' LabMatePlus shows three labels, numbered 1, 3 and 5, each widened by 0.52. At a band
            ' of 1.008 the three total about 4.585, which still fits within the status area.
            AddField(m_fieldName & 1, "Less than Desirable", _pWidth + 0.52, _pLeft)
            ' The left edge moves past the widened band, so the three labels sit side by side with
            ' the same small gap.
            _pLeft = _pLeft + _pWidth + 0.52 + 0.00069444446!

            AddField(m_fieldName & 3, "Desirable", _pWidth + 0.52, _pLeft)
            _pLeft = _pLeft + _pWidth + 0.52 + 0.00069444446!

            AddField(m_fieldName & 5, "Higher than Desirable", _pWidth + 0.52, _pLeft)
            _pLeft = _pLeft + _pWidth + 0.52 + 0.00069444446!

        End If

    End Sub

    ''' <summary>
    ''' Builds a header label styled like label_Result. It must be added during ReportStart, before
    ''' the header renders.
    ''' </summary>
    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pWidth As Single, ByVal _pLeft As Single)

        Dim fld As New DataDynamics.ActiveReports.Label()

        ' The label goes into the header's controls before its properties are set. The header
        ' renders every control in that collection.
        ReportHeader.Controls.Add(fld)

        With fld

            .Name = "label_" & sFieldName
            .Text = sFieldDscr
            ' The top, height, alignment and borders come from label_Result, so the bands line up
            ' with the fixed headers.
            .Top = label_Result.Top
            .Left = _pLeft
            .Height = label_Result.Height

            .Width = _pWidth

            .Alignment = label_Result.Alignment
            .VerticalAlignment = label_Result.VerticalAlignment
            .MultiLine = label_Result.MultiLine
            ' A new Font object is built from label_Result's font with the Bold style.
            .Font = New Drawing.Font(label_Result.Font, Drawing.FontStyle.Bold)

            .Border.TopStyle = label_Result.Border.TopStyle
            .Border.LeftStyle = label_Result.Border.LeftStyle
            .Border.RightStyle = label_Result.Border.RightStyle
            .Border.BottomStyle = label_Result.Border.BottomStyle

        End With

    End Sub

    Private Sub ReportFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportFooter.Format

    End Sub

#End Region

End Class
