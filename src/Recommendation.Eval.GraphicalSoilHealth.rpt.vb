' Renders a landscape grid with one detail row per GraphicalReportLine in a caller-supplied
' ArrayList, grouped under an analyte heading, with five cells per row where only the cell
' matching the analyte's adjusted graph range is shaded. The constructor stores the lines,
' parameters and print width. ReportStart sizes the fixed controls, then
' SetUpHeaderAndDetailFields and AddField build five header labels and five detail text boxes.
' FetchData then feeds one line per call, advancing m_line. Detail_Format reads the line stored in
' the Analyte field's Tag and colours the cells. ReportEnd drops the references, so an instance
' cannot fetch data again afterwards.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class rptEvalGraphicalSoilHealth
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region "Variables"

    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters

    Private m_printWidth As Single = Nothing
    ''' <summary>
    ''' Prefix for the names of the generated controls, giving "lblGraphRange1" to "txtGraphRange5";
    ''' Detail_Format finds the cells by the same "txtGraphRange" &amp; n names.
    ''' </summary>
    Private Const m_fieldName As String = "GraphRange"
    Private m_reportLineCollection As ArrayList

    ''' <summary>
    ''' Cursor into m_reportLineCollection: reset to 0 in ReportStart and advanced once per row in
    ''' FetchData.
    ''' </summary>
    Private m_line As Integer
    Private m_lastAnalyte As Long

    ''' <summary>
    ''' Width left for the five graph cells to the right of txtPaddockSection; ReportStart divides
    ''' it by 5 to get each cell's width.
    ''' </summary>
    Private m_resultWidth As Double

    Private m_dataUtil As New SoilMate.Data.DataUtil

    ''' <summary>
    ''' Position in the depth-label cycle: 0 selects the primary sample depth, and k selects
    ''' associated item k-1. Unlike m_line, ReportStart does not reset it.
    ''' </summary>
    Private _index As Integer = 0

#End Region

    Public Sub New()
        MyBase.New()

        ' This call is required by the Active Reports Designer
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' All fields are assigned before InitializeComponent. parentPrintWidth later becomes this
    ''' report's PrintWidth.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As SoilMate.Recommendation.localRecommendation, _
                   ByVal reportLineCollection As ArrayList, _
                   ByVal reportParameters As SoilMate.Recommendation.ReportParameters, _
                    ByVal parentPrintWidth As Single)
        MyBase.New()

        m_localRecommendation = localRecommendation

        m_reportLineCollection = reportLineCollection

        m_reportParameters = reportParameters
        m_printWidth = parentPrintWidth

        'Das ist immer nötig in der new() Prozedur, in der ersten Eigenschaft!!
        InitializeComponent()

    End Sub

    Private Sub rptEvalGraphicalSoilHealth_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        Me.PrintWidth = m_printWidth

        m_line = 0
        m_lastAnalyte = -1

        txtPaddockSection.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        txtAnalyte.Top = 0
        ' Stretches the analyte heading from its left edge to the right edge of the print area.
        txtAnalyte.Width = m_printWidth - txtAnalyte.Left
        txtPaddockSection.Top = 0
        Detail.Height = txtPaddockSection.Height
        ReportHeader.Height = txtPaddockSection.Height * 1.25

        ' Example: Left 0.28125 + Width 1.375 puts the cells at x = 1.65625. With PrintWidth 10,
        ' m_resultWidth = 10 − 1.65625 − 0.0694444 ≈ 8.2743, so each cell is ≈ 1.6549 wide.
        Dim _xpos As Double = txtPaddockSection.Left + txtPaddockSection.Width
        m_resultWidth = Me.PrintWidth - _xpos - 0.0694444477558136
        Me.SetUpHeaderAndDetailFields((m_resultWidth / 5), _xpos)

    End Sub

    ''' <summary>
    ''' After this, FetchData would dereference a Nothing collection, so a new instance is needed
    ''' for each run.
    ''' </summary>
    Private Sub rptEvalGraphicalSoilHealth_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        m_reportLineCollection = Nothing
        m_localRecommendation = Nothing
        m_reportParameters = Nothing
    End Sub

    ''' <summary>
    ''' These names must match the bindings: GroupHeader1 groups on AnalyteID, txtAnalyte shows
    ''' Analyte, and txtPaddockSection shows PaddockSection.
    ''' </summary>
    Private Sub rptEvalGraphicalSoilHealth_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        Me.Fields.Add("AnalyteID")
        Me.Fields.Add("Analyte")
        Me.Fields.Add("PaddockSection")
        Me.Fields.Add("Result")
    End Sub

    Private Sub rptEvalGraphicalSoilHealth_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' EOF is set once every line has been emitted, so an empty collection produces no detail
        ' rows.
        If m_line >= m_reportLineCollection.Count Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False

            Dim _report_line As GraphicalReportLine = CType(m_reportLineCollection.Item(m_line), GraphicalReportLine)

            Me.Fields("AnalyteID").Value = _report_line.enterpriseAnalyte.AnalyteID
            Me.Fields("Analyte").Value = _report_line.enterpriseAnalyte.GraphDescription
            ' The whole line object rides in the Tag so Detail_Format can reach its evaluation
            ' data for the same row.
            Me.Fields("Analyte").Tag = _report_line

            ' When the licence check fails, the row label is a depth range, not the line's own
            ' PaddockSection.
            If g_currentUserLicenceDetail.ShowRALTEVIA() Then
                Me.Fields("PaddockSection").Value = _report_line.PaddockSection
            Else
                ' The label depends only on the row's place in the cycle. Example: with 2
                ' associated items, successive rows get the primary depth, item 0, item 1, then
                ' the primary depth again.
                If _index = 0 Then
                    Me.Fields("PaddockSection").Value = "Depth " & m_localRecommendation.localRecommendationSoilMate.SampleDepthFrom & " - " & m_localRecommendation.localRecommendationSoilMate.SampleDepthTo
                Else
                    Me.Fields("PaddockSection").Value = "Depth " & m_localRecommendation.localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection(_index - 1).SampleDepthFrom & " - " & m_localRecommendation.localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection(_index - 1).SampleDepthTo
                End If

                _index += 1

                ' Wraps after the last associated item, so the cycle length is the associated
                ' count plus one.
                If _index > m_localRecommendation.localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count Then
                    _index = 0
                End If

            End If

            Me.Fields("Result").Value = ""

            m_line += 1

        End If
    End Sub

    ''' <summary>
    ''' Runs per detail row, after FetchData has filled the fields for that row.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format
        Dim _analyteField As Field = Me.Fields("Analyte")
        If _analyteField Is Nothing Then Exit Sub
        Dim _analyteReportLine As GraphicalReportLine = CType(_analyteField.Tag, GraphicalReportLine)
        If _analyteReportLine Is Nothing Then Exit Sub
        m_lastAnalyte = _analyteReportLine.enterpriseAnalyte.AnalyteID
        Dim _localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte = _analyteReportLine.localRecommendationEvaluationAnalyte
        ' Example: adjustedGraphRangeID 4 shades only txtGraphRange4, using range 4's
        ' SoilHealthColour. An ID of 0, a missing evaluation, or an ID outside 1–5 leaves all five
        ' cells white.
        For _fieldID As Integer = 1 To 5
            Dim _txtGraphRange As TextBox = CType(Me.Detail.Controls.Item("txtGraphRange" & _fieldID), TextBox)
            If _localRecommendationEvaluationAnalyte Is Nothing OrElse _localRecommendationEvaluationAnalyte.adjustedGraphRangeID = 0 Then
                _txtGraphRange.BackColor = Color.White
            Else
                If _localRecommendationEvaluationAnalyte.adjustedGraphRangeID = _fieldID Then
                    _txtGraphRange.BackColor = m_localRecommendation.EnterpriseAnalyteCollection.getGraphRange(_fieldID).SoilHealthColour
                Else
                    _txtGraphRange.BackColor = Color.White
                End If
            End If
        Next

        Me.GroupHeader1.Visible = True

    End Sub
    ''' <summary>
    ''' Lays the five cells out left to right, each AddField call returning the left edge for the
    ''' next cell.
    ''' </summary>
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)

        _pLeft = AddField(1, "low  <<", _pWidth, _pLeft, TextAlignment.Left)

        _pLeft = AddField(2, "<<  <<", _pWidth, _pLeft, TextAlignment.Center)

        _pLeft = AddField(3, "|", _pWidth, _pLeft, TextAlignment.Center)

        _pLeft = AddField(4, ">>  >>", _pWidth, _pLeft, TextAlignment.Center)

        _pLeft = AddField(5, ">>  high", _pWidth, _pLeft, TextAlignment.Right)

    End Sub

    ''' <summary>
    ''' Creates a header label and a detail text box at the same left and width, so the column
    ''' headings sit directly above their cells.
    ''' </summary>
    Private Function AddField(ByVal FieldID As Integer, ByVal sFieldDscr As String, ByVal _pWidth As Double, ByVal _pLeft As Double, ByVal Alignment As TextAlignment) As Double

        Dim _name As String = m_fieldName & FieldID

        Dim _label As New Label
        Me.ReportHeader.Controls.Add(_label)
        With _label
            .Name = "lbl" & _name
            .Text = sFieldDscr
            .Top = 0
            .Height = txtPaddockSection.Height
            .Left = _pLeft
            .Width = _pWidth
            .Alignment = Alignment
            .Font = New System.Drawing.Font(txtPaddockSection.Font, System.Drawing.FontStyle.Bold)
            .MultiLine = False
            .VerticalAlignment = VerticalTextAlignment.Bottom

        End With

        Dim _textbox As New TextBox
        Me.Detail.Controls.Add(_textbox)
        With _textbox
            .Name = "txt" & _name
            .Text = ""
            .Top = txtPaddockSection.Top
            .Left = _pLeft
            .Height = txtPaddockSection.Height
            .Width = _pWidth
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
            .CanGrow = False
            .CanShrink = False
            .MultiLine = False
            .Font = New System.Drawing.Font(txtPaddockSection.Font, System.Drawing.FontStyle.Regular)
            .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
            .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
            .Border.Color = Color.LightGray
            ' All cells start with light-grey top and bottom borders. Cells 1 and 2 add a left
            ' edge. Cell 3 is fully boxed in black as the centre. Cell 4's left edge is black, and
            ' cell 5 closes the right side.
            Select Case FieldID
                Case Is < 3
                    .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                Case 3
                    .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                    .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                    .Border.Color = Color.Black
                Case 4
                    .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                    .Border.LeftColor = Color.Black
                    .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                Case 5
                    .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            End Select
        End With

        ' Example: left 1.65625 with width 1.6549 returns ≈ 3.3118, leaving a tiny gap before the
        ' next cell.
        Return _pLeft + _pWidth + 0.0006944444612599909

    End Function

#Region " ActiveReports Designer generated code "

	Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
	''' <summary>
	''' Grouped on AnalyteID, so the analyte name prints once for each run of consecutive lines
	''' sharing an ID.
	''' </summary>
	Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
	Private WithEvents Detail As DataDynamics.ActiveReports.Detail
	Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
	Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
	Private txtAnalyte As DataDynamics.ActiveReports.TextBox
	''' <summary>
	''' Its height sets the row and header heights. Its right edge is where the graph cells begin.
	''' </summary>
	Private txtPaddockSection As DataDynamics.ActiveReports.TextBox
	
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvalGraphicalSoilHealth))
		Me.Detail = New DataDynamics.ActiveReports.Detail
		Me.txtPaddockSection = New DataDynamics.ActiveReports.TextBox
		Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
		Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
		Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
		Me.txtAnalyte = New DataDynamics.ActiveReports.TextBox
		Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
		CType(Me.txtPaddockSection, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtAnalyte, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Detail
		'
		Me.Detail.ColumnSpacing = 0.0!
		Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtPaddockSection})
		Me.Detail.Height = 0.3020833!
		Me.Detail.KeepTogether = True
		Me.Detail.Name = "Detail"
		'
		'txtPaddockSection
		'
		Me.txtPaddockSection.Border.BottomColor = System.Drawing.Color.Black
		Me.txtPaddockSection.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtPaddockSection.Border.LeftColor = System.Drawing.Color.Black
		Me.txtPaddockSection.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtPaddockSection.Border.RightColor = System.Drawing.Color.Black
		Me.txtPaddockSection.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtPaddockSection.Border.TopColor = System.Drawing.Color.Black
		Me.txtPaddockSection.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtPaddockSection.CanGrow = False
		Me.txtPaddockSection.DataField = "PaddockSection"
		Me.txtPaddockSection.Height = 0.15625!
		Me.txtPaddockSection.Left = 0.28125!
		Me.txtPaddockSection.Name = "txtPaddockSection"
		Me.txtPaddockSection.Style = "ddo-char-set: 1; text-align: right; font-size: 7pt; vertical-align: middle; "
		Me.txtPaddockSection.Text = "PaddockSection"
		Me.txtPaddockSection.Top = 0.03125!
		Me.txtPaddockSection.Width = 1.375!
		'
		'ReportHeader
		'
		Me.ReportHeader.Height = 0.25!
		Me.ReportHeader.Name = "ReportHeader"
		'
		'ReportFooter
		'
		Me.ReportFooter.Height = 0.0!
		Me.ReportFooter.Name = "ReportFooter"
		Me.ReportFooter.Visible = False
		'
		'GroupHeader1
		'
		Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtAnalyte})
		Me.GroupHeader1.DataField = "AnalyteID"
		Me.GroupHeader1.Height = 0.1763889!
		Me.GroupHeader1.Name = "GroupHeader1"
		'
		'txtAnalyte
		'
		Me.txtAnalyte.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAnalyte.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAnalyte.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAnalyte.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAnalyte.Border.RightColor = System.Drawing.Color.Black
		Me.txtAnalyte.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAnalyte.Border.TopColor = System.Drawing.Color.Black
		Me.txtAnalyte.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAnalyte.CanGrow = False
		Me.txtAnalyte.DataField = "Analyte"
		Me.txtAnalyte.Height = 0.177!
		Me.txtAnalyte.Left = 0.0!
		Me.txtAnalyte.Name = "txtAnalyte"
		Me.txtAnalyte.Style = "ddo-char-set: 0; font-weight: bold; font-size: 8.25pt; "
		Me.txtAnalyte.Text = "Analyte"
		Me.txtAnalyte.Top = 0.0!
		Me.txtAnalyte.Width = 1.375!
		'
		'GroupFooter1
		'
		Me.GroupFooter1.Height = 0.0!
		Me.GroupFooter1.Name = "GroupFooter1"
		Me.GroupFooter1.Visible = False
		'
		'rptEvalGraphicalSoilHealth
		'
		Me.PageSettings.PaperHeight = 11.69!
		Me.PageSettings.PaperWidth = 8.27!
		Me.Sections.Add(Me.ReportHeader)
		Me.Sections.Add(Me.GroupHeader1)
		Me.Sections.Add(Me.Detail)
		Me.Sections.Add(Me.GroupFooter1)
		Me.Sections.Add(Me.ReportFooter)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; fo"& _
						"nt-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,"& _
						"0); background-repeat: inherit; background-attachment: inherit; opacity: inherit"& _
						"; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertica"& _
						"l-align: inherit; text-transform: inherit; text-align: inherit; text-indent: inh"& _
						"erit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-cha"& _
						"r-set: 0; ", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fo"& _
						"nt-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bo"& _
						"ld; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fo"& _
						"nt-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
		CType(Me.txtPaddockSection, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtAnalyte, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
	End Sub

#End Region

End Class
