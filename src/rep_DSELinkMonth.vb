' Builds a month-by-month stock report that walks twelve months of DSELink items and prints one
' detail row per item, with stock-type column titles and month and grand totals. The constructor
' stores the evaluation data and the print width. ReportStart sizes the page and creates seven
' title/value text box pairs through SetUpHeaderAndDetailFields and AddField. DataInitialize
' registers the matching Title_n and Column_n fields, and FetchData moves a month index and an
' item index forward, skipping empty months, filling those fields from the current item and
' signalling end of data after the twelfth month. getComboValue turns stored integer codes into
' their display text.
Imports System.Resources
Public Class rep_DSELinkMonth

#Region "      Constuctor "

    ''' <summary>
    ''' Several members are read from the first evaluation through Item(0), so the collection must
    ''' hold at least one entry; an empty list throws here.
    ''' </summary>
    Public Sub New(ByVal DSELink As DSELink, ByVal localRecommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation), ByVal scenario As Integer, ByVal PrintWidth As Single)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_DSELink = DSELink
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
        m_localRecommendation = m_localRecommendationEvaluationCollection.Item(0).localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection.Item(0)
        m_evaluationModelSMSoilAmendments = m_localRecommendationEvaluationCollection.Item(0).Extra.EvaluationModelSMSoilAmendments
        m_printWidth = PrintWidth
    End Sub

#End Region


#Region "          Members "

    Private m_DSELink As DSELink
    Private m_localRecommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation)
    Private m_scenario As Integer
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate
    Private m_evaluationModelSMSoilAmendments As EvaluationModel.EvaluationModelSMSoilAmendments
    Private m_sodiCalcProduct As Recommendation.localRecommendationSoilMate.SodiCalcProducts
    Private m_printWidth As Single = 0
    Private Const m_text As String = "text_"
    Private Const m_titleName As String = "Title_"
    Private Const m_fieldName As String = "Column_"
    ''' <summary>
    ''' Only m_columnCount - 2 (seven) data columns are ever built, fetched or bound, numbered 1 to
    ''' 7.
    ''' </summary>
    Private Const m_columnCount As Integer = 9
    ''' <summary>
    ''' Cursor state shared by ReportStart and FetchData: m_currentMonth (0 to 11) selects the
    ''' month's DSELinkItems, and m_currentItem is the index of the next item in that month to hand
    ''' out.
    ''' </summary>
    Private m_currentMonth As Integer
    Private m_DSELinkItems As DSELinkItems
    Private m_currentItem As Integer
    Private m_DSELinkItem As DSELinkItem

    Private m_dataUtil As Data.DataUtil = New Data.DataUtil

#End Region

#Region "      Report Events "

    Private Sub rep_DSELinkMonth_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart


        Me.Document.Printer.PrinterName = ""

        Me.Document.Printer.PaperKind = Drawing.Printing.PaperKind.A4


        ' The width must be set before SetUpHeaderAndDetailFields, which divides the space right
        ' of the description column by this value.
        Me.PrintWidth = m_printWidth

        ' Resets the cursor so the first FetchData starts at January's first item.
        m_currentMonth = 0
        m_DSELinkItems = m_DSELink.DSELinkItems(m_currentMonth)
        m_currentItem = 0
        m_DSELinkItem = Nothing

        SetUpHeaderAndDetailFields()

        ' The grand total covers all months and is set once, not per row.
        Me.text_totalBiomasRequired.Text = m_DSELink.BiomassRequired().ToString("0")

    End Sub

    Private Sub rep_DSELinkMonth_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        ' These names must match the DataField values given in AddField and the keys written in
        ' FetchData, or the created text boxes stay blank.
        For col As Integer = 1 To m_columnCount - 2
            Me.Fields.Add(m_titleName & col)
            Me.Fields.Add(m_fieldName & col)
        Next

    End Sub

    Private Sub rep_DSELinkMonth_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        m_DSELinkItem = Nothing

        ' Advances past months that are used up or empty. For example, if month 0 has two items,
        ' the third fetch finds m_currentItem = 2, moves to month 1 and, if that month is empty,
        ' loops again. Past month index 11 the report ends.
        While m_currentItem >= m_DSELinkItems.Items.Count
            m_currentMonth += 1
            If m_currentMonth > 11 Then
                eArgs.EOF = True
                Exit Sub
            Else
                m_DSELinkItems = m_DSELink.DSELinkItems(m_currentMonth)
                m_currentItem = 0
            End If
        End While
        m_DSELinkItem = m_DSELinkItems.Items(m_currentItem)


        ' The item index is bumped after it is read, so the next fetch takes the following item of
        ' the same month.
        m_currentItem += 1
        eArgs.EOF = False


        ' The year and day are fixed only to build a date from which the month name is formatted;
        ' month index 0 gives January.
        Me.Month.Value = New DateTime(2000, m_currentMonth + 1, 1).ToString("MMMM")
        MonthTotal.Value = "Total for " & Me.Month.Value & ": "

        'stock
        Select Case m_DSELinkItem.DSELinkItemType
            Case DSELinkItem.DSELinkItemTypes.BeefDairy
                Me.Stock.Value = "Beef & Dairy"
                ' The titles are rewritten on every row but depend only on the stock type, so each
                ' row carries the titles of its own group.
                Me.Fields("Title_1").Value = "Stock Number per ha"
                Me.Fields("Title_2").Value = "Liveweight (kg)"
                Me.Fields("Title_3").Value = "Growth Rate (g/day)"
                Me.Fields("Title_4").Value = "% of peak milk"
                Me.Fields("Title_5").Value = "Age of calf (months)"
                Me.Fields("Title_6").Value = "DSE/ha"
                Me.Fields("Title_7").Value = "Biomass Required (kg/ha)"

            Case DSELinkItem.DSELinkItemTypes.Sheep
                Me.Stock.Value = "Sheep"
                Me.Fields("Title_1").Value = "Stock Number per ha"
                Me.Fields("Title_2").Value = "Liveweight (kg)"
                Me.Fields("Title_3").Value = "Growth Rate (g/day)"
                Me.Fields("Title_4").Value = "Singles or Twins"
                Me.Fields("Title_5").Value = ""
                Me.Fields("Title_6").Value = "DSE/ha"
                Me.Fields("Title_7").Value = "Biomass Required (kg/ha)"

            ' Unrecognised types clear all seven titles so no labels are left over from a previous
            ' row.
            Case Else
                Me.Stock.Value = "Unknown"
                For col As Integer = 1 To m_columnCount - 2
                    Me.Fields(m_titleName & col).Value = ""
                Next
        End Select

        ' These are totals for the whole current month, set again on each row of that month.
        Me.MonthTotalDSE.Value = m_DSELinkItems.DSE().ToString("0.0")
        Me.MonthTotalBiomasRequired.Value = m_DSELinkItems.BiomassRequired().ToString("0")
        Me.Description.Value = m_DSELinkItem.Name

        Me.Fields("Column_1").Value = m_dataUtil.NullableIntToNull(m_DSELinkItem.StockNumber)
        Me.Fields("Column_2").Value = m_dataUtil.NullableIntToNull(m_DSELinkItem.Liveweight)
        ' The first growth rate that is present wins, checked in the order beef/dairy, sheep, then
        ' sheep2; with none present the column is blank.
        If m_DSELinkItem.HasGrowthRate_BeefDairy Then
            Me.Fields("Column_3").Value = getComboValue(m_DSELinkItem.GrowthRate_BeefDairy, DSELinkItem.getGrowthRates_BeefDairy)
        ElseIf m_DSELinkItem.HasGrowthRate_Sheep Then
            Me.Fields("Column_3").Value = getComboValue(m_DSELinkItem.GrowthRate_Sheep, DSELinkItem.getGrowthRates_Sheep)
        ElseIf m_DSELinkItem.HasGrowthRate_Sheep2 Then
            Me.Fields("Column_3").Value = getComboValue(m_DSELinkItem.GrowthRate_Sheep2, DSELinkItem.getGrowthRates_Sheep2)
        Else
            Me.Fields("Column_3").Value = ""
        End If
        If m_DSELinkItem.HasPeakMilkPcnt Then
            Me.Fields("Column_4").Value = getComboValue(m_DSELinkItem.PeakMilkPcnt, DSELinkItem.getPeakMilkPcnts)
        ElseIf m_DSELinkItem.HasSingleTwin Then
            Me.Fields("Column_4").Value = getComboValue(m_DSELinkItem.SingleTwin, DSELinkItem.getSinglesTwins)
        Else
            Me.Fields("Column_4").Value = ""
        End If
        If m_DSELinkItem.HasCalfAge Then
            Me.Fields("Column_5").Value = getComboValue(m_DSELinkItem.CalfAge, DSELinkItem.getCalfAges)
        Else
            Me.Fields("Column_5").Value = ""
        End If

        ' Columns 6 and 7 are always filled, formatted with one and zero decimals.
        Me.Fields("Column_6").Value = m_DSELinkItem.DSE.ToString("0.0")
        Me.Fields("Column_7").Value = m_DSELinkItem.BiomassRequired().ToString("0")

    End Sub


    Private Sub GroupHeader_Stock_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader_Stock.BeforePrint
        Dim tb As DataDynamics.ActiveReports.TextBox
        ' Every control in the header must be a TextBox, because the loop casts each one.
        ' Stretching each box to the header's bottom edge makes the bordered title cells end on
        ' one line.
        For Each tb In GroupHeader_Stock.Controls
            tb.Height = GroupHeader_Stock.Height - tb.Top
        Next
    End Sub

    Private Sub Detail1_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.BeforePrint
        ' Every detail control is given the full section height so the cell borders in a row line
        ' up.
        For Each tb As DataDynamics.ActiveReports.TextBox In Detail1.Controls
            tb.Height = Detail1.Height
        Next
    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        If m_DSELinkItem Is Nothing Then

        End If
    End Sub


#End Region


    Private Sub SetUpHeaderAndDetailFields()

        ' Data columns start where the description column ends and share the remaining width
        ' equally. For example, a print width of 7.5 with the description ending at 2.25 gives
        ' 5.25 / 7 = 0.75 per column.
        Dim left As Single = Me.text_Description.Left + Me.text_Description.Width
        Dim fieldWidth As Single = (Me.PrintWidth - left) / (m_columnCount - 2)

        Me.text_Stock.Left = Me.text_Description.Left
        Me.text_Stock.Width = Me.text_Description.Width

        For col As Integer = 1 To m_columnCount - 2
            AddField(col, left, fieldWidth)
            ' Column 6 holds DSE, so the month DSE total is placed under it and both biomass
            ' totals under column 7 at left + fieldWidth. The total labels span from the page edge
            ' to where their values begin.
            If col = 6 Then
                Me.label_monthTotal.Left = 0
                Me.label_monthTotal.Width = left

                Me.text_monthTotalDSE.Left = left
                Me.text_monthTotalDSE.Width = fieldWidth

                Me.text_monthTotalBiomasRequired.Left = left + fieldWidth
                Me.text_monthTotalBiomasRequired.Width = fieldWidth

                Me.label_total.Left = 0
                Me.label_total.Width = Me.text_monthTotalBiomasRequired.Left

                Me.text_totalBiomasRequired.Left = Me.text_monthTotalBiomasRequired.Left
                Me.text_totalBiomasRequired.Width = fieldWidth

            End If
            ' Moves the running left edge so the next pair sits directly right of this one.
            left += fieldWidth
        Next
    End Sub
    ''' <summary>
    ''' Adds a title box to the group header and a value box to the detail section at the same left
    ''' and width, so each title sits over its values. Each box is bound by DataField to a field
    ''' registered in DataInitialize.
    ''' </summary>
    Private Sub AddField(ByVal Column As Integer, ByVal PosLeft As Double, ByVal ControlWidth As Single)


        Dim text As DataDynamics.ActiveReports.TextBox
        'Title
        text = New DataDynamics.ActiveReports.TextBox
        Me.GroupHeader_Stock.Controls.Add(text)
        With text
            .Name = "text_Title" & Column
            .Text = ""
            .DataField = m_titleName & Column
            .Top = Me.text_Stock.Top
            .Left = PosLeft
            .Height = Me.text_Description.Height
            .Width = ControlWidth
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .BackColor = Me.text_Stock.BackColor
            .Font = New System.Drawing.Font(Me.text_Description.Font, System.Drawing.FontStyle.Regular)

            ' Only the title cell gets a top border. Value cells draw right and bottom edges only,
            ' so stacked rows form a grid without doubled lines.
            .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        End With

        'Field
        text = New DataDynamics.ActiveReports.TextBox
        Me.Detail1.Controls.Add(text)
        With text
            .Name = "text_Field" & Column
            .Text = ""
            .DataField = m_fieldName & Column
            .Top = Me.text_Description.Top
            .Left = PosLeft
            .Height = Me.text_Description.Height
            .Width = ControlWidth
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.text_Description.Font, System.Drawing.FontStyle.Regular)

            .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        End With

    End Sub

    ''' <summary>
    ''' Returns the Item text of the first ComboItem whose Value equals the given code. For example,
    ''' a code of 3 with a list holding an entry whose Value is 3 yields that entry's text.
    ''' </summary>
    Public Function getComboValue(ByVal Value As Nullable(Of Integer), ByVal ComboItemCollection As List(Of DSELinkItem.ComboItem)) As String

        ' An empty string is the result when the code is null or no entry matches.
        getComboValue = ""
        If Value.HasValue Then
            For Each ci As DSELinkItem.ComboItem In ComboItemCollection
                If ci.Value = Value.Value Then
                    Return ci.Item
                End If
            Next
        End If

    End Function


End Class
