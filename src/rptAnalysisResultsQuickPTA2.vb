Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Linq

''' <summary>
''' Landscape results report fed row by row from m_reportLineCollection through FetchData, not from
''' a bound data source. Each row is one analyte with its result, status bar and sufficiency range.
''' </summary>
Public Class rptAnalysisResultsQuickPTA2
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' One detail row. getDataColelction creates it, GetDataAnalyteStatus fills the status and
    ''' range, and it is kept only when sufficentOK ends up True.
    ''' </summary>
    Private Class ReportLine
        ''' <summary>
        ''' Key used for the stored procedure parameter, the EvaluationAnalyteRanges lookups and the
        ''' group searches in isAdjusted and GetDataAnalyteStatus.
        ''' </summary>
        Public analyteID As Long
        Public analyte As String
        Public analyteType As Data.AnalyteTypes
        ''' <summary>
        ''' Copied from the ReportDecimalPlaces column. getDataColelction turns it into
        ''' reportDecimalPlacesFormat, so changing it later does not change the printed format.
        ''' </summary>
        Public reportDecimalPlaces As Integer
        ''' <summary>
        ''' One format string shared by the Result value and both sufficiency bounds, so a row's
        ''' result and range always show the same number of decimals.
        ''' </summary>
        Public reportDecimalPlacesFormat As String
        ''' <summary>
        ''' The evaluation analyte whose analyteResult is printed. Detail_Format may swap in a
        ''' grouped analyte for the status bar, but this field itself is never replaced.
        ''' </summary>
        Public localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte

        ''' <summary>
        ''' Latched by the first range row that contains the result. Once True, later rows cannot
        ''' overwrite the rating, status or comments.
        ''' </summary>
        Public analyteRangeFound As Boolean = False
        ''' <summary>
        ''' Holds the raw DataRow value, so it can be DBNull.
        ''' </summary>
        Public analyteRating As Object = Nothing
        ''' <summary>
        ''' Stays empty when no range row contains the result. The row can still print, with a blank
        ''' status, as long as sufficentOK is True.
        ''' </summary>
        Public analyteStatus As String = ""
        ''' <summary>
        ''' Trimmed of trailing whitespace in place by FetchData before being copied to the Comments
        ''' field.
        ''' </summary>
        Public analyteComments As String = ""

        ''' <summary>
        ''' Only rated rows, or LabMatePlus rows with status "Rpt", set this. While it is False,
        ''' getDataColelction leaves the line out.
        ''' </summary>
        Public sufficentOK As Boolean = False
        ''' <summary>
        ''' Meaningful only while sufficentOK is True. Until then it keeps the Double default of 0.
        ''' </summary>
        Public sufficentLower As Double
        Public sufficentUpper As Double

        ''' <summary>
        ''' AnalyteOrder / 1000 rounded with Math.Round's default round-half-to-even. For example,
        ''' 2350 gives 2, 2500 gives 2 and 3500 gives 4.
        ''' </summary>
        Public AnalyteGroup As Double
    End Class

    ''' <summary>
    ''' Prefix for the five graph-range column names, GraphRange1 to GraphRange5.
    ''' </summary>
    Private Const m_fieldName As String = "GraphRange"
    ''' <summary>
    ''' Supplies the EvaluationID used by every database query in this report, and the
    ''' recommendation whose analyte table drives row order.
    ''' </summary>
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' Applied to PrintWidth in ReportStart. The Range column's left edge and the status band width
    ''' are derived from it.
    ''' </summary>
    Private m_printWidth As Single = 0
    ''' <summary>
    ''' Rows in print order. Rebuilt from scratch by getDataColelction and read by index in
    ''' FetchData.
    ''' </summary>
    Private m_reportLineCollection As New ArrayList
    ''' <summary>
    ''' Index of the next row FetchData serves. It advances only after a row's fields have been
    ''' filled.
    ''' </summary>
    Private m_line As Integer = 0
    ''' <summary>
    ''' The row currently being printed, shared between FetchData, which sets it, and Detail_Format,
    ''' which reads it.
    ''' </summary>
    Private m_reportLine As ReportLine = Nothing
    ''' <summary>
    ''' Width of the band between Result and Range. It is used both to size the heading columns and
    ''' to scale the status bar.
    ''' </summary>
    Private m_resultWidth As Single
    ''' <summary>
    ''' Runs the stored procedure and the vw_AnalyteGroupAnalyte lookup in GetDataAnalyteStatus.
    ''' </summary>
    Private m_dataUtil As New Data.DataUtil
    ''' <summary>
    ''' Incremented once per AddField call and never reset, so the page-header label names stay
    ''' unique within one run.
    ''' </summary>
    Private m_nCtr As Integer = 0
    ''' <summary>
    ''' Set in SetUpHeaderAndDetailFields. GetDataAnalyteStatus and Detail_Format read it, so it
    ''' must be set before getDataColelction runs.
    ''' </summary>
    Private _bEvalIsLabMatePlus As Boolean = False
    ''' <summary>
    ''' When False, the heading and the Range values are blanked. Rows are still filtered on
    ''' sufficentOK either way.
    ''' </summary>
    Private m_ShowSufficiencyRange As Boolean = True
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing

    Private WithEvents text_Nutrient As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Result As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Range As DataDynamics.ActiveReports.TextBox
    Private WithEvents Nutrient As DataDynamics.ActiveReports.Field
    Private WithEvents Result As DataDynamics.ActiveReports.Field
    Private WithEvents Range As DataDynamics.ActiveReports.Field
    Private WithEvents Status As DataDynamics.ActiveReports.Field
    Private WithEvents Comments As DataDynamics.ActiveReports.Field
    Private WithEvents text_Status As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Its DataField is assigned in ReportStart rather than in the designer code.
    ''' </summary>
    Friend WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents AnalyteGroup As DataDynamics.ActiveReports.Field
    Friend WithEvents label_Nutrient As DataDynamics.ActiveReports.Label
    Friend WithEvents label_Result As DataDynamics.ActiveReports.Label
    Friend WithEvents label_Range As DataDynamics.ActiveReports.Label
    Friend WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Notes box in the report footer. It is hidden unless ReportStart fills it.
    ''' </summary>
    Friend WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Coloured status bar drawn over text_Status. Its Top of 0.0625 makes Detail_BeforePrint
    ''' re-centre it rather than stretch it.
    ''' </summary>
    Private WithEvents text_Graph As DataDynamics.ActiveReports.TextBox

#Region "ActiveReports Designer generated code"

	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptAnalysisResultsQuickPTA2))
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
        Me.Nutrient = New DataDynamics.ActiveReports.Field
        Me.Result = New DataDynamics.ActiveReports.Field
        Me.Range = New DataDynamics.ActiveReports.Field
        Me.Status = New DataDynamics.ActiveReports.Field
        Me.Comments = New DataDynamics.ActiveReports.Field
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox
        Me.AnalyteGroup = New DataDynamics.ActiveReports.Field
        CType(Me.text_Status, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Nutrient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Range, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Graph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Nutrient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Range, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0!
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
        Me.ReportHeader.Height = 0.1979167!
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
        Me.label_Nutrient.Top = 0.0!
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
        Me.label_Result.Left = 2.375!
        Me.label_Result.Name = "label_Result"
        Me.label_Result.Style = "ddo-char-set: 1; text-align: center; font-weight: bold; font-size: 8pt; vertical-" & _
            "align: bottom; "
        Me.label_Result.Text = "Result"
        Me.label_Result.Top = 0.0004999936!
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
        Me.label_Range.Style = "ddo-char-set: 1; text-align: center; font-weight: bold; font-size: 8pt; vertical-" & _
            "align: bottom; "
        Me.label_Range.Text = "Sufficiency Range"
        Me.label_Range.Top = 0.0004999936!
        Me.label_Range.Width = 1.0!
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TextBox2})
        Me.ReportFooter.Height = 0.2604167!
        Me.ReportFooter.Name = "ReportFooter"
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
        'GroupHeader1
        '
        Me.GroupHeader1.CanGrow = False
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TextBox1})
        Me.GroupHeader1.Height = 0.2291667!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.Height = 0.1!
        Me.TextBox1.Left = 0!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "ddo-char-set: 1; font-size: 6pt; "
        Me.TextBox1.Text = Nothing
        Me.TextBox1.Top = 0.1145833!
        Me.TextBox1.Width = 8.38!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.04166667!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'PageHeader1
        '
        Me.PageHeader1.Height = 0.0625!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'PageFooter1
        '
        Me.PageFooter1.Height = 0.1145833!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomColor = System.Drawing.Color.Black
        Me.TextBox2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox2.Border.LeftColor = System.Drawing.Color.Black
        Me.TextBox2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox2.Border.RightColor = System.Drawing.Color.Black
        Me.TextBox2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox2.Border.TopColor = System.Drawing.Color.Black
        Me.TextBox2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox2.Height = 0.15!
        Me.TextBox2.Left = 0.1875!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 6pt; "
        Me.TextBox2.Text = "TextBox2"
        Me.TextBox2.Top = 0.0!
        Me.TextBox2.Width = 8.25!
        '
        'AnalyteGroup
        '
        Me.AnalyteGroup.DefaultValue = Nothing
        Me.AnalyteGroup.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.AnalyteGroup.Formula = Nothing
        Me.AnalyteGroup.Name = "AnalyteGroup"
        Me.AnalyteGroup.Tag = Nothing
        '
        'rptAnalysisResultsQuickPTA2
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Nutrient)
        Me.CalculatedFields.Add(Me.Result)
        Me.CalculatedFields.Add(Me.Range)
        Me.CalculatedFields.Add(Me.Status)
        Me.CalculatedFields.Add(Me.Comments)
        Me.CalculatedFields.Add(Me.AnalyteGroup)
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _
                    "old; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight" & _
                    ": bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _
                    "old; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.text_Status, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Nutrient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Result, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Range, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Graph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Nutrient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Result, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Range, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' PrintWidth is only stored here. InitializeComponent sets PrintWidth to 9, and ReportStart
    ''' overrides that.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single, ByVal ShowSufficiencyRange As Boolean)
        ' Only fields are set before InitializeComponent, and InitializeComponent does not read
        ' them, so the order does not matter here.
        m_localRecommendationEvaluation = localRecommendationEvaluation

        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        m_ShowSufficiencyRange = ShowSufficiencyRange
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Leaves m_ShowSufficiencyRange at its default of True.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)
        ' Same as the four-argument constructor except for the sufficiency-range flag.
        m_localRecommendationEvaluation = localRecommendationEvaluation

        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Order matters here. SetUpHeaderAndDetailFields decides the LabMatePlus layout before
    ''' getDataColelction builds rows that depend on it.
    ''' </summary>
    Private Sub rptAnalysisResultsQuickPTA_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Replaces the designer's width of 9 with the caller's value before any column positions
        ' are derived from it.
        Me.PrintWidth = m_printWidth
        ' Right-aligns the Range column to the print width. With width 9 and label width 1, Left
        ' is about 7.999.
        Me.label_Range.Left = m_printWidth - Me.label_Range.Width - 0.0006944446!
        ' The text column shares the heading's left edge so values sit under "Sufficiency Range".
        Me.text_Range.Left = Me.label_Range.Left
        ' The status band runs from the end of Result to the start of Range. With the designer
        ' values, 2.364583 + 0.59375 = 2.958333, so the band is about 5.04 wide.
        Dim _Left = text_Result.Left + text_Result.Width
        m_resultWidth = Me.text_Range.Left - _Left
        ' The bar and the status box start at the same left edge. The bar's width is set per row
        ' in Detail_Format, while the status box always spans the full band.
        text_Graph.Left = _Left
        text_Status.Left = _Left
        text_Status.Width = m_resultWidth


        ' Group breaks follow the AnalyteGroup calculated field, so rows must arrive with equal
        ' groups next to each other.
        GroupHeader1.DataField = "AnalyteGroup"



        ' Each of the five standard heading columns gets a fifth of the band.
        SetUpHeaderAndDetailFields(m_resultWidth / 5, _Left)
        ' This blanks only the heading. FetchData blanks the row values.
        If m_ShowSufficiencyRange = False Then
            Me.label_Range.Text = ""
        End If

        ' Every analyte here costs at least one stored-procedure call, so all of the database work
        ' for the rows happens before the first FetchData.
        getDataColelction()
        ' FetchData starts from the first row.
        m_line = 0

        ' The notes footer is shown only when the adviser's primary enterprise is 14.
        TextBox2.Visible = False
        ' This checks the adviser's licence, which is a different test from the evaluation-level
        ' enterprise check in SetUpHeaderAndDetailFields.
        If modMain.g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Then
            TextBox2.Visible = True
            ' Each note below is appended on its own line after this heading.
            Dim s = "Notes:"

            Dim dc As New SoilMate_LinqDataContext(g_connectionString)
            ' FirstOrDefault yields Nothing when no lab test matches the recommendation's
            ' LabTestID, which skips both note lists.
            Dim TestTypeCode As String = (From x In dc.LabTests Where x.LabTestID = m_localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.LabTestID() Select x.TestType.Code).FirstOrDefault
            If Not TestTypeCode Is Nothing Then
                ' The match is case-sensitive and can fall anywhere in the code. Any other
                ' non-null code gets the second notes list.
                If TestTypeCode.IndexOf("RAP") <> -1 Then
                    ' Notes for codes containing "RAP". The numbering is part of each string, so
                    ' inserting a note means renumbering the lines that follow.
                    s &= vbNewLine & "1: Effective Cation Exchange Capacity = sum of the exchangeable Mg, Ca, Na, K, H and Al"
                    s &= vbNewLine & "1a: Soluble Salts included in exchangeable Cations - NO WASHING/ REMOVAL OF SOLUBLE SALTS"
                    s &= vbNewLine & "2: Methods from Rayment and Higgins, 1992. Australian Laboratory Handbook of Soil and Water Chemical Methods."
                    s &= vbNewLine & "3: 'Reams' 'Morgan 1 Extract' available nutrient testing adapted from 'Science in Agriculture' and 'Non-Toxic Farming' and Lamonte Soil Handbook."
                    s &= vbNewLine & "4. All results as dry weight,70oC oven dried soil lightly crushed"
                    s &= vbNewLine & "5. For conductivity 1 dS/m = 1 mS/cm = 1000 µS/cm"
                    s &= vbNewLine & "6. 1 cmol+/Kg = 1 meq/100g;   1 Lb/Acre = 2 ppm (parts per million);   kg/ha = 2.24 x ppm"
                    s &= vbNewLine & "7.  Conversions for 1 cmol+/Kg  = 230 Kg/Hectare Sodium ;  780 Kg/Ha Potassium ; 240 Kg/Ha Magnesium ; 400 Kg/Ha Calcium."
                    s &= vbNewLine & "8.  Guideline values for phosphorus have reduced in accordance with Australian soils"
                    s &= vbNewLine & "9. Organic Matter = (%C Total Carbon) x 1.75"
                    s &= vbNewLine & "10. Sample digested with Aqua Regia acid for total nutrients/ salts and metals. 'Totals' guidelines are only included to provide typical nutrient storage."
                    s &= vbNewLine & "11. Chloride calculation of Cl mg/L = EC x 640 (considered as an estimate, most likely over-estimate)"
                    s &= vbNewLine & "12. Guidelines provided are suggestions only and based on 'Albrecht' and 'Reams' concepts"
                    s &= vbNewLine & "13. Results for 'TOTAL' - Acid Extractable Nutrients indicate a store of nutrients and should not be used for fertiliser application rates"
                Else
                    ' Notes for every other test code. This list is numbered independently of the
                    ' RAP list.
                    s &= vbNewLine & "1: Total Cation Exchange Capacity = sum of the exchangeable Mg, Ca, Na, K, H and Al;   Sodium % = ESP (Exchangeable Sodium Percentage)"
                    s &= vbNewLine & "1a: Soluble Salts included in exchangeable Cations - NO WASHING/ REMOVAL OF SOLUBLE SALTS"
                    s &= vbNewLine & "2: Methods from Rayment and Higgins, 1992. Australian Laboratory Handbook of Soil and Water Chemical Methods."
                    s &= vbNewLine & "3. All results as dry weight,70oC oven dried soil lightly crushed"
                    s &= vbNewLine & "4. For conductivity 1 dS/m = 1 mS/cm = 1000 µS/cm"
                    s &= vbNewLine & "5. 1 cmol+/Kg = 1 meq/100g;   1 Lb/Acre = 2.24 ppm (parts per million);    1 kg/ha = 2.24 x ppm;   1 Lb/Acre = 1 kg/ha"
                    s &= vbNewLine & "6. Conversions for 1 cmol+/Kg  = 230 mg/kg Sodium ;  391 mg/kg Potassium ; 122 mg/kg Magnesium ; 200 mg/kg Calcium."
                    s &= vbNewLine & "7. Chloride calculation of Cl mg/L = EC x 640 (considered as an estimate, most likely over-estimate)"
                    s &= vbNewLine & "8. Organic Matter = (%C Total Carbon) x 1.75"
                    s &= vbNewLine & "9. Phil Callahan Soil Meter: 0-100 µcgs is considered a poor soil; 100-300 µcgs is considered a good soil; and 300+ µcgs is regarded as excellent soil"
                    s &= vbNewLine & "10. Sample digested with Aqua Regia acid for total nutrients/ salts and metals. 'Totals' guidelines are only included to provide typical nutrient storage."
                    s &= vbNewLine & "11. Guidelines provided are suggestions only"
                    s &= vbNewLine & "12. Results for 'TOTAL' - Acid Extractable Nutrients indicate a store of nutrients and should not be used for fertiliser applications rates"
                    s &= vbNewLine & "13. Aluminium and Hydrogen values have been calculated from a pH look-up table."

                End If

                ' Assigned only when a test code was found.
                TextBox2.Text = s
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets EOF once every collected row has been served. m_reportLine is cleared first, so
    ''' Detail_Format exits when there is no current row.
    ''' </summary>
    Private Sub rptAnalysisResultsQuickPTA_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        m_reportLine = Nothing
        ' Comparing against Count also ends the report immediately when getDataColelction kept no
        ' rows.
        If m_line >= m_reportLineCollection.Count Then
            eArgs.EOF = True
        Else
            ' The ArrayList holds Objects, so each item is cast back to ReportLine.
            m_reportLine = CType(m_reportLineCollection(m_line), ReportLine)
            eArgs.EOF = False

            ' Taken from the Description column of the recommendation analyte table.
            Nutrient.Value = m_reportLine.analyte
            ' A blank result, or one whose text is exactly "9999999", prints as empty.
            If (Data.DataUtil.isBlank(m_reportLine.localRecommendationEvaluationAnalyte.analyteResult)) Or (m_reportLine.localRecommendationEvaluationAnalyte.analyteResult.ToString = "9999999") Then
                Result.Value = ""
            Else
                ' With 2 decimal places the format is "#,##0.00", so 1234.5 prints as "1,234.50".
                Result.Value = Format(m_reportLine.localRecommendationEvaluationAnalyte.analyteResult, m_reportLine.reportDecimalPlacesFormat)
            End If
            ' Empty when no range row contained the result.
            Status.Value = m_reportLine.analyteStatus
            If (m_reportLine.sufficentOK) And (m_ShowSufficiencyRange = True) Then
                ' With bounds 10 and 20 and format "#,##0.00", this prints "10.00 - 20.00".
                Range.Value = m_reportLine.sufficentLower.ToString(m_reportLine.reportDecimalPlacesFormat) & " - " & _
                                m_reportLine.sufficentUpper.ToString(m_reportLine.reportDecimalPlacesFormat)
            Else
                ' The Range value is blanked both when there is no sufficiency range and when the
                ' caller hid the column.
                Range.Value = ""
            End If

            ' Strips trailing whitespace. Removing one kind can expose another, so the pass
            ' repeats. "Low\t \r\n" loses "\r\n", then " ", and the tab goes on the second pass.
            Dim loopCode As Boolean = True
            While (loopCode = True)
                loopCode = False
                ' vbNewLine is tested before vbCr and vbLf, so a CR-LF pair is removed as one
                ' unit.
                For Each cText In New String() {vbNewLine, vbCr, vbLf, vbTab, " "}
                    ' The trimmed text is written back onto the ReportLine itself.
                    While (m_reportLine.analyteComments.EndsWith(cText))
                        m_reportLine.analyteComments = m_reportLine.analyteComments.Substring(0, m_reportLine.analyteComments.Length - cText.Length)
                        loopCode = True
                    End While
                Next
            End While

            ' The comment is copied after trimming, so trailing line breaks never add blank lines
            ' to the output.
            Comments.Value = m_reportLine.analyteComments

            ' GroupHeader1 breaks whenever this value changes between consecutive rows.
            AnalyteGroup.Value = m_reportLine.AnalyteGroup

            ' Advanced last, so the next FetchData call serves the following row or reports EOF.
            m_line += 1
        End If
    End Sub
    
    ''' <summary>
    ''' Finds another analyte in this analyte's first group that is not among this evaluation's
    ''' RecommendationEvaluationAnalytes. Returns the first such analyte in scenario collection
    ''' order, or Nothing.
    ''' </summary>
    Private Function isAdjusted(ByVal myAnalyteID As Integer, ByVal myLREA As Recommendation.localRecommendationEvaluationAnalyte) As Recommendation.localRecommendationEvaluationAnalyte
        ' Stays Nothing unless a matching analyte is found in the scenario collection.
        Dim myAdjustedLREA As Recommendation.localRecommendationEvaluationAnalyte = Nothing
        Dim dc As New SoilMate_LinqDataContext(g_connectionString)

        ' Only the first group row for the analyte is used, even if the analyte belongs to several
        ' groups.
        Dim AnalyteGroupID As Integer? = ( _
        From x In dc.analyteGroupAnalytes _
        Where x.AnalyteID = myAnalyteID _
        Select groupID = x.AnalyteGroupID).FirstOrDefault

        If AnalyteGroupID IsNot Nothing Then
            ' Analytes already recorded against this evaluation. Group members in this list are
            ' excluded from the search.
            Dim _AnalyteIDs = (From x In dc.RecommendationEvaluationAnalytes Where x.RecommendationEvaluationID = myLREA.localRecommendationEvaluationScenario.localRecommendationEvaluation.RecommendationEvaluationID Select x.AnalyteID).ToList

            ' Group siblings, other than the analyte itself, that this evaluation does not record
            ' directly.
            Dim analyteIDs = _
            (From x In dc.analyteGroupAnalytes Where x.AnalyteGroupID = AnalyteGroupID And x.AnalyteID <> myAnalyteID And _
            _AnalyteIDs.Contains(x.AnalyteID) = False Select x.AnalyteID).Distinct

            If Not analyteIDs Is Nothing Then
                ' The outer loop follows the scenario's collection order, so that order, not the
                ' query order, decides which sibling is returned.
                For Each _lrea In myLREA.localRecommendationEvaluationScenario.localRecommendationEvaluationAnalyteCollection
                    ' analyteIDs is a deferred query, so it runs against the database again for
                    ' every analyte in the collection.
                    For Each analyteID In analyteIDs
                        If _lrea.analyteID = analyteID Then
                            myAdjustedLREA = _lrea
                            Return myAdjustedLREA
                        End If
                    Next
                Next
            End If
        End If
        ' Reached when the analyte has no group or no sibling appears in the scenario collection.
        Return myAdjustedLREA
    End Function
    ''' <summary>
    ''' Sizes and colours the status bar for the current row. The bar is hidden when no adjusted
    ''' graph range is found, or when this analyte has a GraphRangeID 3 range whose status has a
    ''' Rating.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format


        ' FetchData clears m_reportLine at EOF, so the format pass has no row to work on.
        If m_reportLine Is Nothing Then Exit Sub

        Dim dc As New SoilMate_LinqDataContext(g_connectionString)


        ' Starts as the row's own analyte and may be replaced by a grouped analyte from
        ' isAdjusted.
        Dim cLREA As Recommendation.localRecommendationEvaluationAnalyte = m_reportLine.localRecommendationEvaluationAnalyte

        Dim error2999_exists As Boolean = False

        ' Looks for the GraphRangeID 3 range of this analyte in this evaluation. Its status Rating
        ' decides whether the bar is suppressed.
        Dim m_eLREA2999 = (From x In dc.EvaluationAnalyteRanges _
                           Where x.EvaluationID = m_localRecommendationEvaluation.EvaluationID _
                           And x.AnalyteID = m_reportLine.localRecommendationEvaluationAnalyte.analyteID _
                           And x.GraphRangeID = 3
                           Select x
                           ).FirstOrDefault

        If Not m_eLREA2999 Is Nothing Then
            If m_eLREA2999.Ref_AnalyteStatus.Rating Then
                error2999_exists = True
            End If
        End If

        ' Zero means no adjusted range of its own, so the values of a grouped analyte are used
        ' instead.
        If cLREA.adjustedGraphRangeID = 0 Then
            ' isAdjusted can return Nothing, and the check below handles that case.
            cLREA = isAdjusted(m_reportLine.localRecommendationEvaluationAnalyte.analyteID, cLREA)
        End If

        If ((cLREA Is Nothing OrElse cLREA.adjustedGraphRangeID = 0) Or error2999_exists) Then
            text_Graph.Visible = False
            ' The width is zeroed as well as hidden, so no stale width from an earlier row carries
            ' over.
            text_Graph.Width = 0
        Else
            text_Graph.Visible = True
            ' The colour comes from cLREA, so a substituted group analyte also supplies the bar
            ' colour.
            text_Graph.BackColor = cLREA.adjustedAnalyteStatusColour
            If _bEvalIsLabMatePlus = False Then
                ' With a band of 5.04, a status of 50 fills the band and a status of 25 gives
                ' 2.52.
                text_Graph.Width = (m_resultWidth * cLREA.adjustedAnalyteStatus) / 50
            Else
                Dim x As Double = 0
                ' LabMatePlus scales by 40 and caps at 4. A status of 40 gives 5.04, which is
                ' capped to 4.
                x = (m_resultWidth * cLREA.adjustedAnalyteStatus) / 40

                ' Caps the LabMatePlus bar so it never exceeds 4, even when the band is wider.
                If x > 4 Then
                    x = 4
                End If
                text_Graph.Width = x
            End If
        End If
    End Sub

    ''' <summary>
    ''' Controls at Top 0 stretch to the detail height. Others, such as text_Graph, are re-centred.
    ''' Every Detail control must be a TextBox or the loop cast throws.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        'Align messages vertically
        For Each txt As TextBox In Me.Detail.Controls
            ' With the designer height of 0.1666667, text_Graph at height 0.0625 is moved to Top
            ' (0.1666667 - 0.0625) / 2 = 0.0520833.
            If txt.Top = 0 Then
                ' The text boxes at Top 0 were designed at 0.1875, so this shrinks them to the
                ' detail height.
                txt.Height = Me.Detail.Height
            Else
                txt.Top = (Me.Detail.Height - txt.Height) / 2
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rows keep the order of dtRecommendationAnalytes. Analytes that are not viewable, are
    ''' missing, have blank results or have no sufficiency range are skipped.
    ''' </summary>
    Private Sub getDataColelction()
        ' A new list is made on every call, so rows never accumulate across runs.
        m_reportLineCollection = New ArrayList
        For Each dataRow As DataRow In m_localRecommendationEvaluation.localRecommendation.dtRecommendationAnalytes.Rows
            ' The AnalyteID column must convert to Long, or the cast throws and stops the whole
            ' report.
            Dim analyteID As Long = CType(dataRow.Item("AnalyteID"), Long)
            ' viewAnalyteCalc decides visibility per evaluation. Analytes it rejects never reach
            ' the stored procedure.
            If m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.viewAnalyteCalc(analyteID, m_localRecommendationEvaluation.EvaluationID) Then
                ' getAnalyte can return Nothing, and the next check guards that case.
                Dim localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte = m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(analyteID)
                If Not localRecommendationEvaluationAnalyte Is Nothing AndAlso Not Data.DataUtil.isBlank(localRecommendationEvaluationAnalyte.analyteResult) Then
                    Dim reportLine As New ReportLine
                    reportLine.analyteID = analyteID
                    reportLine.analyte = CType(dataRow.Item("Description"), String)
                    reportLine.analyteType = CType(dataRow.Item("AnalyteTypeID"), Data.AnalyteTypes)
                    reportLine.reportDecimalPlaces = CType(dataRow.Item("ReportDecimalPlaces"), Integer)

                    ' AnalyteOrder values in the same thousand land in the same group, apart from
                    ' the rounding noted on the field.
                    reportLine.AnalyteGroup = Math.Round( dataRow.Item("AnalyteOrder") / 1000, 0)



                    ' For 0 places this gives "#,##0". For 3 places it gives "#,##0.000".
                    reportLine.reportDecimalPlacesFormat = "#,##0"
                    ' Zero or negative places leave the plain integer format "#,##0".
                    If reportLine.reportDecimalPlaces > 0 Then
                        reportLine.reportDecimalPlacesFormat &= "." & StrDup(reportLine.reportDecimalPlaces, "0")
                    End If
                    reportLine.localRecommendationEvaluationAnalyte = localRecommendationEvaluationAnalyte
                    ' Must run after SetUpHeaderAndDetailFields, because the sufficiency rules
                    ' depend on _bEvalIsLabMatePlus.
                    GetDataAnalyteStatus(reportLine)

                    ' An analyte with a result but no sufficiency range is left off the report
                    ' entirely.
                    If reportLine.sufficentOK = True Then
                        m_reportLineCollection.Add(reportLine)
                    End If


                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reads the analyte's ranges from the stored procedure, falling back to a group member's
    ''' ranges when there are none. Sets the sufficiency bounds from rated rows, and the status and
    ''' comments from the first row containing the result.
    ''' </summary>
    Private Sub GetDataAnalyteStatus(ByVal ReportLine As ReportLine)
        Dim cmdText As String = "sp_EvaluationAnalyteRangeAnalyteStatus_Select"
        ' getDataColelction already excluded blank results, so this conversion works on a present
        ' value.
        Dim _myAnalyteResult As Double = CType(ReportLine.localRecommendationEvaluationAnalyte.analyteResult, Double)

        ' Two elements, indexes 0 and 1. The range lookup below reads both back out of this array.
        Dim parameters(1) As SqlParameter
        parameters(0) = New SqlParameter("@EvaluationID", m_localRecommendationEvaluation.EvaluationID)
        parameters(1) = New SqlParameter("@AnalyteID", ReportLine.analyteID)

        Dim dc As New SoilMate_LinqDataContext(g_connectionString)
        ' Returns the analyte's range rows for this evaluation. The loop depends on the
        ' LowerLevel, UpperLevel, Rating, AnalyteStatus and Comments columns.
        Dim dt As DataTable = m_dataUtil.GetDataSP(cmdText, parameters)

        ' A null table leaves sufficentOK False, so the row is dropped.
        If dt Is Nothing Then Exit Sub


        ' No ranges of its own, so the code tries to borrow the ranges of a group member.
        If dt.Rows.Count = 0 Then
            'see if this analyte is part of a group !
            Dim analyteID = Nothing
            Try
                ' Any lookup failure is treated as the analyte not being in a group.
                analyteID = m_dataUtil.GetDBField("vw_AnalyteGroupAnalyte", "AnalyteID", "GroupAnalyteID", ReportLine.analyteID)
            Catch ex As Exception
                analyteID = Nothing
            End Try
            ' A blank lookup leaves dt empty, so the loop adds nothing and the row is dropped.
            If Not Data.DataUtil.isBlank(analyteID) Then

                Dim AnalyteGroupID As Integer? = ( _
                From x In dc.analyteGroupAnalytes _
                Where x.AnalyteID = ReportLine.analyteID _
                Select groupID = x.AnalyteGroupID).FirstOrDefault
                If AnalyteGroupID IsNot Nothing Then
                    ' Every analyte that has any range in this evaluation, used to pick a group
                    ' member with data.
                    Dim _AnalyteIDs = (From x In dc.EvaluationAnalyteRanges Where x.EvaluationID = m_localRecommendationEvaluation.EvaluationID Select rangeAnalyteID = x.AnalyteID).ToList

                    ' Takes the first member of the group that has ranges in this evaluation. If
                    ' none does, the vw_AnalyteGroupAnalyte value is used.
                    Dim AnalyteGroupID2 As Integer? = ( _
                    From x In dc.analyteGroupAnalytes _
                    Where x.AnalyteGroupID = AnalyteGroupID And _AnalyteIDs.Contains(x.AnalyteID) _
                    Select groupAnalyteID = x.AnalyteID).FirstOrDefault
                    If AnalyteGroupID2 IsNot Nothing Then
                        analyteID = AnalyteGroupID2
                    End If


                End If

                ' Replacing parameters(1) also changes which analyte the per-row
                ' EvaluationAnalyteRanges lookup below uses.
                parameters(1) = New SqlParameter("@AnalyteID", analyteID)
                ' Reruns the same procedure for the substituted analyte. An empty result still
                ' leaves the row without a range.
                dt = m_dataUtil.GetDataSP(cmdText, parameters)

                If dt Is Nothing Then Exit Sub

            End If
        End If

        ' These track the overall span of the GraphRangeID 3 rows.
        Dim _minLevel As Double?
        Dim _MaxLevel As Double?
        ' Set when a later GraphRangeID 3 row extends the span. For example, rows of 10-20 then
        ' 5-20 give a minimum of 5 and set the flag.
        Dim Error2999_exists As Boolean = False

        ' Row order matters twice: the first containing row supplies the status, and in
        ' LabMatePlus the last rated row supplies the bounds.
        For Each dr As DataRow In dt.Rows
            ' Both bound columns must hold numbers, because a DBNull here fails the conversion.
            Dim myL As Double = dr.Item("LowerLevel")
            Dim myU As Double = dr.Item("UpperLevel")

            ' Matches on exact Double equality of both bounds, so the stored procedure must return
            ' the same values that are stored in EvaluationAnalyteRanges.
            Dim analyteRange = (From x In dc.EvaluationAnalyteRanges Where x.AnalyteID = CType(parameters(1).Value, Integer) And _
                                                     x.EvaluationID = CType(parameters(0).Value, Integer) And x.LowerLevel = myL And x.UpperLevel = myU _
                                                     Select New With {.AnalyteStatusID = x.AnalyteStatusID, .GraphRangeID = x.GraphRangeID}).FirstOrDefault


            If analyteRange IsNot Nothing Then
                If analyteRange.GraphRangeID = 3 Then
                    ' The first GraphRangeID 3 row seeds both ends, and later rows can only widen
                    ' them.
                    If _minLevel Is Nothing Then
                        _minLevel = dr.Item("LowerLevel")
                    End If
                    If _MaxLevel Is Nothing Then
                        _MaxLevel = dr.Item("UpperLevel")
                    End If
                    If dr.Item("LowerLevel") < _minLevel Then
                        _minLevel = dr.Item("LowerLevel")
                        Error2999_exists = True
                    End If
                    If dr.Item("UpperLevel") > _MaxLevel Then
                        _MaxLevel = dr.Item("UpperLevel")
                        Error2999_exists = True
                    End If
                End If
            End If

            Dim LowerLevel As Double = dr.Item("LowerLevel")
            Dim Upperlevel As Double = dr.Item("Upperlevel")


            ' Only rows with a non-blank, non-zero Rating set sufficiency, and none do when the
            ' result is 9999999. The first such row initialises the bounds, so the default 0 never
            ' pulls the minimum down.
            If Not (Data.DataUtil.isBlank(dr.Item("Rating")) OrElse dr.Item("Rating") = 0 OrElse _myAnalyteResult = 9999999) Then
                If ReportLine.sufficentOK = True And _bEvalIsLabMatePlus = False Then
                    ' In the standard layout rated rows widen to the union of their bounds. Rows
                    ' of 10-20 and 20-35 give 10-35. In LabMatePlus each rated row overwrites
                    ' instead, so the last one wins.
                    ReportLine.sufficentLower = Math.Min(LowerLevel, ReportLine.sufficentLower)
                    ReportLine.sufficentUpper = Math.Max(Upperlevel, ReportLine.sufficentUpper)
                Else
                    ' Reached by the first rated row in the standard layout and by every rated row
                    ' in LabMatePlus.
                    ReportLine.sufficentOK = True
                    ReportLine.sufficentLower = LowerLevel
                    ReportLine.sufficentUpper = Upperlevel
                End If
            Else
                ' In LabMatePlus an unrated row with status "Rpt" also overwrites the bounds.
                If _bEvalIsLabMatePlus = True Then
                    ' The comparison is an exact, case-sensitive match on the status text.
                    If dr.Item("AnalyteStatus") = "Rpt" Then
                        ReportLine.sufficentOK = True
                        ReportLine.sufficentLower = LowerLevel
                        ReportLine.sufficentUpper = Upperlevel
                    End If
                End If
            End If

            ' Both bounds are inclusive, and the first matching row wins. With rows of 10-20 and
            ' 20-35, a result of 20 takes the 10-20 row.
            If ReportLine.analyteRangeFound = False AndAlso _myAnalyteResult >= LowerLevel AndAlso _myAnalyteResult <= Upperlevel Then
                ' Stops any later row from replacing this row's rating, status and comments.
                ReportLine.analyteRangeFound = True
                ' Stored raw, so it may be DBNull when the matching row has no rating.
                ReportLine.analyteRating = dr.Item("Rating")
                ReportLine.analyteStatus = CType(dr.Item("AnalyteStatus"), String)
                ReportLine.analyteComments = CType(dr.Item("Comments"), String)
            End If
        Next
    End Sub
    ''' <summary>
    ''' LabMatePlus applies when the evaluation includes enterprise 14 and the licence allows it. It
    ''' uses three columns, each a fifth plus 0.52. With a band of 5.04 that is about 1.528 each and
    ''' 4.584 in total.
    ''' </summary>
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Single, ByVal _pLeft As Single)
        Dim _myRange As String
        Dim i As Integer
        Dim dc = New SoilMate_LinqDataContext(g_connectionString)

        ' The licence check sits inside the query, so a licence without LabMatePlus behaves as if
        ' enterprise 14 were absent.
        Dim eEnt = (From x In dc.EvaluationEnterprises Where x.EvaluationID = m_localRecommendationEvaluation.EvaluationID And x.EnterpriseID = 14 And modMain.g_currentUserLicenceDetail.ShowLabMatePlus() Select x).FirstOrDefault

        If Not eEnt Is Nothing Then
            _bEvalIsLabMatePlus = True
        End If

        If _bEvalIsLabMatePlus = False Then
            ' Five headings, each one _pWidth wide, placed left to right across the status band.
            For i = 1 To 5
                ' Expects graph ranges 1 to 5 to be defined for the enterprise.
                _myRange = m_localRecommendationEvaluation.localRecommendation.EnterpriseAnalyteCollection.getGraphRange(i).NutrientDescription

                ' Produces the names GraphRange1 to GraphRange5, which AddField then prefixes for
                ' the label names.
                AddField(m_fieldName & CType(i, String), _myRange, _pWidth, _pLeft)
                ' Each step adds the column width plus the same small gap used when placing the
                ' Range column.
                _pLeft += _pWidth + 0.0006944446!
            Next
        Else
            ' Only three headings with fixed text are used, under the names of graph ranges 1, 3
            ' and 5.
            AddField("GraphRange1", "Less than Desirable", _pWidth + 0.52, _pLeft)
            _pLeft += _pWidth + 0.52 + 0.0006944444612599909
            AddField("GraphRange3", "Desirable", _pWidth + 0.52, _pLeft)
            _pLeft += _pWidth + 0.52 + 0.0006944444612599909
            AddField("GraphRange5", "Higher than Desirable", _pWidth + 0.52, _pLeft)
            _pLeft += _pWidth + 0.52 + 0.0006944444612599909

        End If
    End Sub
    ''' <summary>
    ''' Adds the same heading to both the report header and the page header, styled from
    ''' label_Result.
    ''' </summary>
    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pWidth As Single, ByVal _pLeft As Single)
        ' One label goes in the report header and a twin goes in the page header, so the headings
        ' repeat on every page.
        Dim tb1 As New Label
        Dim tb2 As New Label

        Me.ReportHeader.Controls.Add(tb1)
        With tb1
            ' Label names are built from the field name, so two calls with the same field name
            ' would give duplicate report-header names.
            .Name = "label_" & sFieldName
            .Text = sFieldDscr
            ' Top, height, alignment and borders are copied from label_Result, which keeps the
            ' added headings in line with the fixed ones.
            .Top = Me.label_Result.Top
            .Left = _pLeft
            .Height = Me.label_Result.Height
            .Width = _pWidth
            .Alignment = Me.label_Result.Alignment
            .VerticalAlignment = Me.label_Result.VerticalAlignment
            .MultiLine = Me.label_Result.MultiLine
            ' Builds a bold copy of label_Result's font rather than sharing that font object.
            .Font = New System.Drawing.Font(Me.label_Result.Font, System.Drawing.FontStyle.Bold)
            .Border.TopStyle = Me.label_Result.Border.TopStyle
            .Border.LeftStyle = Me.label_Result.Border.LeftStyle
            .Border.RightStyle = Me.label_Result.Border.RightStyle
            ' Only the report-header copy gets a gray right border.
            .Border.RightColor = Color.Gray
            .Border.BottomStyle = Me.label_Result.Border.BottomStyle
        End With

        Me.PageHeader1.Controls.Add(tb2)
        ' Incremented before the name is built, so the first page-header label is label1_ followed
        ' by the field name.
        m_nCtr += 1
        With tb2
            ' The counter keeps the page-header names distinct from the report-header names, for
            ' example label1_GraphRange1 and label_GraphRange1.
            .Name = "label" & m_nCtr.ToString & "_" & sFieldName
            .Text = sFieldDscr
            .Top = Me.label_Result.Top
            .Left = _pLeft
            .Height = Me.label_Result.Height
            .Width = _pWidth
            .Alignment = Me.label_Result.Alignment
            .VerticalAlignment = Me.label_Result.VerticalAlignment
            .MultiLine = Me.label_Result.MultiLine
            .Font = New System.Drawing.Font(Me.label_Result.Font, System.Drawing.FontStyle.Bold)
            .Border.TopStyle = Me.label_Result.Border.TopStyle
            .Border.LeftStyle = Me.label_Result.Border.LeftStyle
            ' Unlike tb1, this label keeps the default right border colour.
            .Border.RightStyle = Me.label_Result.Border.RightStyle
            .Border.BottomStyle = Me.label_Result.Border.BottomStyle
        End With
    End Sub

End Class
