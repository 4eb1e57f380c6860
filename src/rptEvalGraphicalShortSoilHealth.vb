''' <summary>
''' Lays out one row for each item of a supplied list of graphical report lines. Each row shows an
''' analyte description at the left, followed by five equal-width cells, and a cell is shaded only
''' when it matches the row's adjusted graph range. ReportStart sizes the sections and builds the
''' five header labels and detail cells through SetUpHeaderAndDetailFields and AddField. FetchData
''' walks the list and stores each line object in the Analyte field's Tag, and Detail_Format reads
''' that Tag back to colour the cells. ReportEnd drops the references passed to the constructor.
''' </summary>
Public Class rptEvalGraphicalShortSoilHealth
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private txtAnalyte As DataDynamics.ActiveReports.TextBox = Nothing

    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters
    Private m_printWidth As Single = 0
    ''' <summary>
    ''' Prefix used in the names of the controls built by AddField, such as lblGraphRange1 and
    ''' txtGraphRange1, and in the name lookup in Detail_Format, so both places depend on it.
    ''' </summary>
    Private Const m_fieldName As String = "GraphRange"
    Private m_reportLineCollection As ArrayList
    ''' <summary>
    ''' Index of the next list item for FetchData to read; ReportStart resets it to zero.
    ''' </summary>
    Private m_line As Integer
    ''' <summary>
    ''' Starts at -1 in ReportStart and holds the AnalyteID of the row most recently formatted.
    ''' </summary>
    Private m_lastAnalyte As Long
    Private m_resultWidth As Single
    Private m_dataUtil As New Data.DataUtil
    Public Sub New()
        MyBase.New()

        'required by Active Reports Designer
        InitializeComponent()
        'end of required by Active Reports Designer
    End Sub

#Region "ActiveReports Designer generated code"
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvalGraphicalShortSoilHealth))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.txtAnalyte = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtAnalyte, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtAnalyte})
        Me.Detail.Height = 0.1770833!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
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
        'txtAnalyte
        '
        Me.txtAnalyte.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyte.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyte.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyte.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAnalyte.CanGrow = False
        Me.txtAnalyte.DataField = "Analyte"
        Me.txtAnalyte.DistinctField = Nothing
        Me.txtAnalyte.Font = New System.Drawing.Font("Arial", 6.0!)
        Me.txtAnalyte.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtAnalyte.Location = CType(resources.GetObject("txtAnalyte.Location"), System.Drawing.PointF)
        Me.txtAnalyte.Name = "txtAnalyte"
        Me.txtAnalyte.OutputFormat = Nothing
        Me.txtAnalyte.Size = CType(resources.GetObject("txtAnalyte.Size"), System.Drawing.SizeF)
        Me.txtAnalyte.Text = "Analyte"
        Me.txtAnalyte.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'rptEvalGraphicalShortSoilHealth
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0); background-repeat: inherit; background-attachment: inherit; opacity: inherit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertical-align: inherit; text-transform: inherit; text-align: inherit; text-indent: inherit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtAnalyte, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
#End Region

    ''' <summary>
    ''' Only stores the inputs; the print width takes effect in ReportStart, not here.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportLineCollection As ArrayList, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)
        MyBase.New()

        m_localRecommendation = localRecommendation
        m_reportLineCollection = reportLineCollection
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth

        'required by Active Reports Designer
        InitializeComponent()
        'end of required by Active Reports Designer
    End Sub
    Private Sub rptEvalGraphicalShortSoilHealth_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Forces landscape even though the designer sets portrait paper dimensions.
        MyBase.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        MyBase.PrintWidth = m_printWidth

        m_line = 0
        m_lastAnalyte = -1
        txtAnalyte.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        txtAnalyte.Top = 0
        ' Detail rows and the five generated cells share the analyte text box height, so every row
        ' has the same height; the header is a quarter taller to leave room for its bottom-aligned
        ' labels.
        Detail.Height = txtAnalyte.Height
        ReportHeader.Height = CSng(txtAnalyte.Height * 1.25)

        ' Everything to the right of the analyte text box is split into five cells, each trimmed
        ' slightly so that together they stay inside the print width. For example, with a print
        ' width of 10 and the analyte box ending at 2, each cell is 8 / 5 - 0.0013888889 =
        ' 1.5986111.
        Dim _pLeft As Single = txtAnalyte.Left + txtAnalyte.Width
        m_resultWidth = MyBase.PrintWidth - _pLeft
        SetUpHeaderAndDetailFields(m_resultWidth / 5.0F - 0.0013888889F, _pLeft)
    End Sub
    Private Sub rptEvalGraphicalShortSoilHealth_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        ' Releases the caller's list, recommendation and parameters once the report has run.
        m_reportLineCollection = Nothing
        m_localRecommendation = Nothing
        m_reportParameters = Nothing
    End Sub
    Private Sub rptEvalGraphicalShortSoilHealth_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        ' These names must match the ones FetchData assigns and the txtAnalyte DataField.
        Me.Fields.Add("AnalyteID")
        Me.Fields.Add("Analyte")
        Me.Fields.Add("PaddockSection")
        Me.Fields.Add("Result")
    End Sub
    Private Sub rptEvalGraphicalShortSoilHealth_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' An empty list produces EOF on the first fetch, so no detail rows print.
        If m_line >= m_reportLineCollection.Count Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False

            Dim reportLine As GraphicalReportLine = CType(m_reportLineCollection(m_line), GraphicalReportLine)

            Me.Fields("AnalyteID").Value = reportLine.enterpriseAnalyte.AnalyteID
            Me.Fields("Analyte").Value = reportLine.enterpriseAnalyte.GraphDescription
            ' Fields carry only plain values, so the whole line object travels in the Tag for
            ' Detail_Format to use.
            Me.Fields("Analyte").Tag = reportLine
            Me.Fields("PaddockSection").Value = reportLine.PaddockSection
            ' The cells show colour only; no result text is printed.
            Me.Fields("Result").Value = ""

            m_line += 1
        End If
    End Sub
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        Dim _pField As DataDynamics.ActiveReports.Field = Me.Fields("Analyte")
        If _pField Is Nothing Then Exit Sub

        Dim _pLine As GraphicalReportLine = CType(_pField.Tag, GraphicalReportLine)
        If _pLine Is Nothing Then Exit Sub

        m_lastAnalyte = _pLine.enterpriseAnalyte.AnalyteID

        Dim _pResult As Recommendation.localRecommendationEvaluationAnalyte = _pLine.localRecommendationEvaluationAnalyte
        For i As Integer = 1 To 5
            ' Finds the cells created by AddField by name, so the names must stay in step with
            ' AddField.
            Dim _pTextBox As DataDynamics.ActiveReports.TextBox = Me.Detail.Controls.Item("txt" & m_fieldName & i)
            ' For example, with adjustedGraphRangeID = 3, only cell 3 takes the SoilHealthColour
            ' from getGraphRange(3) and the rest stay white; a missing result or an ID of 0 leaves
            ' all five cells white.
            If _pResult Is Nothing OrElse _pResult.adjustedGraphRangeID = 0 Then
                _pTextBox.BackColor = Color.White
            ElseIf _pResult.adjustedGraphRangeID = i Then
                _pTextBox.BackColor = Me.m_localRecommendation.EnterpriseAnalyteCollection.getGraphRange(i).SoilHealthColour
            Else
                _pTextBox.BackColor = Color.White
            End If
        Next
    End Sub
    ''' <summary>
    ''' Each AddField call returns the right edge of the cell it placed, which becomes the left edge
    ''' of the next, so the cells sit side by side from low to high.
    ''' </summary>
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Single, ByVal _pLeft As Single)
        _pLeft = CSng(AddField(1, "low  <<", _pWidth, _pLeft, DataDynamics.ActiveReports.TextAlignment.Left))
        _pLeft = CSng(AddField(2, "<<  <<", _pWidth, _pLeft, DataDynamics.ActiveReports.TextAlignment.Center))
        _pLeft = CSng(AddField(3, "|", _pWidth, _pLeft, DataDynamics.ActiveReports.TextAlignment.Center))
        _pLeft = CSng(AddField(4, ">>  >>", _pWidth, _pLeft, DataDynamics.ActiveReports.TextAlignment.Center))
        _pLeft = CSng(AddField(5, ">>  high", _pWidth, _pLeft, DataDynamics.ActiveReports.TextAlignment.Right))
    End Sub
    Private Function AddField(ByVal FieldID As Integer, ByVal sFieldDscr As String, ByVal _pWidth As Double, ByVal _pLeft As Double, ByVal Alignment As DataDynamics.ActiveReports.TextAlignment) As Double
        ' Adds one header label and one detail cell at the same left position and width, then
        ' returns their right edge.
        Dim _pFieldNum As String = m_fieldName & FieldID

        Dim _pLbl As New DataDynamics.ActiveReports.Label
        Me.ReportHeader.Controls.Add(_pLbl)
        With _pLbl
            .Name = "lbl" & _pFieldNum
            .Text = sFieldDscr
            .Top = 0
            .Height = txtAnalyte.Height
            .Left = CSng(_pLeft)
            .Width = CSng(_pWidth)
            .Alignment = Alignment
            .Font = New Font(txtAnalyte.Font.Name, 6, FontStyle.Bold)
            .MultiLine = False

            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom

        End With
        _pLbl = Nothing

        Dim _pTextBox As New DataDynamics.ActiveReports.TextBox
        Me.Detail.Controls.Add(_pTextBox)
        With _pTextBox
            .Name = "txt" & _pFieldNum
            .Text = ""
            .Top = txtAnalyte.Top
            .Left = CSng(_pLeft)
            .Height = txtAnalyte.Height
            .Width = CSng(_pWidth)
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
            .CanGrow = False
            .CanShrink = False
            .MultiLine = False

            .Font = New Font(txtAnalyte.Font, FontStyle.Regular)

            .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
            .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
            .Border.Color = Color.LightGray

            ' Cells 1 and 2 get a light gray left border. Cell 3 gets left and right borders with
            ' every edge in black. Cell 4 gets a black left edge and a light gray right edge, and
            ' cell 5 closes the row with a light gray right border.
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
        _pTextBox = Nothing

        Return _pLeft + _pWidth
    End Function

End Class
