Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 


Partial Public Class rptProductAppTimingRates
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' One rate for a single timing and nutrient pair.
    ''' </summary>
    Private Class NutrientRatesPerTiming
        ''' <summary>
        ''' Each instance holds one (timing, nutrient) cell. SetupDataCollection merges repeats into
        ''' it, so no pair appears twice in the list.
        ''' </summary>
        Private m_timing As String
        Private m_nutrient As String
        Private m_rate As Double

        Public Property Timing() As String
            Get
                Return m_timing
            End Get
            Set(value As String)
                m_timing = value
            End Set
        End Property

        Public Property Nutrient() As String
            Get
                Return m_nutrient
            End Get
            Set(value As String)
                m_nutrient = value
            End Set
        End Property

        Public Property Rate() As Double
            Get
                Return m_rate
            End Get
            Set(value As Double)
                m_rate = value
            End Set
        End Property
    End Class

    Const c_product As String = "Product"
    Const c_application As String = "Application"
    ''' <summary>
    ''' This is the name of the first data column. Each row stores its timing under this name, and
    ''' SetupDataCollection skips it when filling nutrient cells.
    ''' </summary>
    Const c_timing As String = "Timing"

    ''' <summary>
    ''' This is set only by the constructor. ReportStart reads the recommendation's name and its
    ''' blend collection from it.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters
    Private m_printWidth As Single = 0

    Private m_reportRowCollection As ReportRowCollection
    Private m_reportRow As ReportRow
    Private m_normalSize As Single
    Private m_titleSize As Single
    Private m_dtAnalyteStatus As DataTable
    Private m_dataUtil As New Data.DataUtil
    Private _aryList As New ArrayList()

    ''' <summary>
    ''' Column names are kept in order of first appearance, with Timing first, so the table columns
    ''' and the on-page columns follow the blends' order.
    ''' </summary>
    Private _cols As New List(Of String)
    Private _datatable As New DataTable

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Friend WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents txtRecommendationTitle As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' The arguments are only stored here. They are first used in ReportStart, after
    ''' InitializeComponent has built the sections that ReportStart adds controls to.
    ''' </summary>
    Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)
        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptProductAppTimingRates))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader()
        Me.txtRecommendationTitle = New DataDynamics.ActiveReports.TextBox()
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter()
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Height = 0.188!
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtRecommendationTitle})
        Me.ReportHeader.Height = 0.375!
        Me.ReportHeader.Name = "ReportHeader"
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
        Me.txtRecommendationTitle.Left = 0!
        Me.txtRecommendationTitle.Name = "txtRecommendationTitle"
        Me.txtRecommendationTitle.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.txtRecommendationTitle.Text = "NUTRIENT RATES:"
        Me.txtRecommendationTitle.Top = 0.125!
        Me.txtRecommendationTitle.Width = 7.03125!
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.25!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.05208333!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'rptProductAppTimingRates
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 7.166667!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bol" & _
                    "d; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold;" & _
                    " font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bol" & _
                    "d; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtRecommendationTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private Sub rptProductAppTimingRates_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReportStart
        ' This receives the message of any exception raised while the column controls are being
        ' built.
        Dim strMessage As String = ""

        ' The caller's width replaces the design width, and the title stretches to it from its
        ' left edge.
        Me.PrintWidth = m_printWidth

        ' This line sits outside the Try, so a missing recommendation or blend data makes
        ' ReportStart throw instead of being caught.
        Me.txtRecommendationTitle.Text = "NUTRIENT RATES: " & Me.m_localRecommendation.Recommendation.RecommendationName
        ' Left is 0 from InitializeComponent, so a print width of 7.5 gives a title 7.5 wide.
        Me.txtRecommendationTitle.Width = m_printWidth - Me.txtRecommendationTitle.Left

        ' The loop below reads this table's columns, so it is filled before the data source is
        ' set.
        Me._datatable = New DataTable()
        SetupDataCollection()
        Me.DataSource = Me._datatable

        'Finally setting up the report.
        Try
            Dim currentLeft As Single = 0
            Dim offsetTextBoxs As Single = 1
            ' This counter goes up once per column, so it is the 1-based column number used in the
            ' control names.
            Dim intOffset As Int16 = 0
            ' Each column gets a header label in GroupHeader1 and a value box in Detail at the
            ' same left, both 1 wide with a 0.2 gap after, so column n starts at (n - 1) * 1.2;
            ' the third starts at 2.4.
            For Each col As DataColumn In Me._datatable.Columns

                intOffset += 1
                Dim lblHeader As New DataDynamics.ActiveReports.Label
                ' Numbering from 1 keeps every generated control name distinct.
                lblHeader.Name = "dyHeaderLabel" & intOffset.ToString
                lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                ' The header shows the column name trimmed and upper-cased, so a nutrient named
                ' "n" is headed "N". The binding below keeps the raw name.
                lblHeader.Text = col.ColumnName.ToString.Trim.ToUpper
                lblHeader.Visible = True
                lblHeader.Width = offsetTextBoxs
                lblHeader.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
                lblHeader.Location = New PointF(currentLeft, 0)
                ' Controls are added to the sections by their Name strings, which are set in
                ' InitializeComponent.
                Me.Sections("GroupHeader1").Controls.Add(lblHeader)

                Dim blank1 As New DataDynamics.ActiveReports.TextBox
                blank1.Name = "dyTextBox" & intOffset.ToString
                blank1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                ' Binds the box to the data source column of the same name.
                blank1.DataField = col.ColumnName.ToString
                blank1.Visible = True
                blank1.Width = offsetTextBoxs
                blank1.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                blank1.Location = New PointF(currentLeft, 0)
                Me.Sections("Detail").Controls.Add(blank1)

                ' After each column the next left edge moves on by 1.2, whether or not the page is
                ' wide enough to hold it.
                currentLeft += offsetTextBoxs + 0.2

            Next
        Catch ex As Exception
            ' A failure stops the loop, but columns added before it stay on the report.
            strMessage = ex.Message
        End Try





    End Sub

    ''' <summary>
    ''' Builds the data source: a Timing column, then one column per nutrient the products supply,
    ''' and one row per timing. A cell is the sum over that timing's products of the rate of the
    ''' first evaluation times the nutrient percent, e.g. 200 kg/ha at 10% N gives 20. Test types
    ''' are left out, and a nutrient a timing does not supply is blank.
    ''' </summary>
    Private Sub SetupDataCollection()
        Dim myData As New List(Of NutrientRatesPerTiming)
        ' Timing names are kept in order of first appearance, and each becomes one row of the
        ' table.
        Dim timings As New List(Of String)

        _cols.Add(c_timing)
        For Each localRecommendationBlend As Recommendation.localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection
            ' Blends without a Blend object are skipped before any timing or nutrient is recorded,
            ' and so are test-type blends.
            If localRecommendationBlend.Blend Is Nothing OrElse localRecommendationBlend.IsTestType Then Continue For

            ' Products that share a timing name add into the same row.
            Dim timing As String = localRecommendationBlend.TimingComment.timingCommentName
            If Not columnExists(timing, timings) Then timings.Add(timing)

            For Each dr As DataRow In localRecommendationBlend.Blend.dtBlendAnalysisNutrient.Rows
                ' The nutrient ID is looked up in the Ref_Nutrient reference data to get its
                ' display name, which then serves as both the column name and the matching key.
                Dim nutrient As String = m_dataUtil.getRefText("Ref_Nutrient", CLng(dr("NutrientID")), "NutrientName")
                If Not columnExists(nutrient, _cols) Then _cols.Add(nutrient)

                ' Only the first entry of the blend's Rate is used.
                Dim amount As Double = localRecommendationBlend.Rate(0) * dr("NutrientPercent") / 100
                Dim entry As NutrientRatesPerTiming = myData.Find(Function(x) x.Timing = timing And x.Nutrient = nutrient)
                If entry Is Nothing Then
                    myData.Add(New NutrientRatesPerTiming With {.Timing = timing, .Nutrient = nutrient, .Rate = amount})
                Else
                    ' A second product at the same timing adds to the cell. For example, 20 plus
                    ' 15 makes 35.
                    entry.Rate += amount
                End If
            Next
        Next

        For Each col As String In _cols
            ' The columns are added without a type, so every cell holds text.
            _datatable.Columns.Add(col)
        Next
        For Each timing As String In timings
            Dim row As DataRow = _datatable.NewRow
            row(c_timing) = timing
            For Each col As String In _cols
                If col = c_timing Then Continue For
                Dim rate As Double = getRate(timing, col, myData)
                ' A sum of exactly 0 prints blank, the same as a nutrient the timing lacks.
                ' Non-zero sums keep at most two decimals, so 20 shows as "20" and 12.5 as "12.5".
                row(col) = If(rate = 0, "", Format(rate, "0.##"))
            Next
            _datatable.Rows.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' This is a linear scan, so each call costs one pass over the list.
    ''' </summary>
    Private Function columnExists(ByVal ColumnName As String, ByVal ColumnList As List(Of String)) As Boolean
        Dim bolExists As Boolean = False
        For Each s As String In ColumnList
            ' Exact, case-sensitive match; an empty list returns False.
            If s = ColumnName = True Then
                bolExists = True
                Exit For
            End If
        Next
        ' Visual Basic names are case-insensitive, so this assignment sets this function's return
        ' value.
        Columnexists = bolExists
    End Function

    ''' <summary>
    ''' Returns the first entry matching both timing and nutrient, or 0 when none matches.
    ''' </summary>
    Private Function getRate(ByVal Timing As String, ByVal Nutrient As String, ByVal myData As List(Of NutrientRatesPerTiming)) As Double
        ' The result starts at 0, so a pair with no entry reads as 0, which the caller turns into
        ' a blank cell.
        getRate = 0D
        For Each c As NutrientRatesPerTiming In myData
            If c.Timing = Timing And c.Nutrient = Nutrient Then
                getRate = c.Rate
                Exit For
            End If
        Next
    End Function

End Class
