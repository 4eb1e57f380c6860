Imports DataDynamics.ActiveReports.Detail
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Data
Partial Public Class rptSoilAnalysisAnalyte
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    ''' <summary>
    ''' Analyte, Result, ResultType and ResultHeader are calculated fields with no data source.
    ''' FetchData sets each field's Value for every row, and the text boxes bind to them through
    ''' their DataField names.
    ''' </summary>
    Private WithEvents Analyte As DataDynamics.ActiveReports.Field
    Private WithEvents Result As DataDynamics.ActiveReports.Field
    Private WithEvents ResultType As DataDynamics.ActiveReports.Field
    ''' <summary>
    ''' GroupHeader1 breaks on ResultType. ResultType returns only two values, and the collection
    ''' holds every analysis row before any calculated row. Each value therefore forms one
    ''' continuous run, so at most two groups print.
    ''' </summary>
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents text_Analyte As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Result As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_ResultType As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_HeaderResult As DataDynamics.ActiveReports.TextBox
    Private WithEvents line_Detail As DataDynamics.ActiveReports.Line
    Private WithEvents line_Footer As DataDynamics.ActiveReports.Line
    Private WithEvents ResultHeader As DataDynamics.ActiveReports.Field
    Private m_labTestPrelogged As LabTestPrelogged
    Private m_labID As Integer
    Private m_labTest As Data.LabTest
    ''' <summary>
    ''' Filled in ReportStart with the non-calculated rows in query order, followed by the
    ''' calculated rows. FetchData reads it by position.
    ''' </summary>
    Private m_analyteCollection As System.Collections.ArrayList = New ArrayList
    ''' <summary>
    ''' Position of the next row FetchData will hand out. ReportStart resets it to 0 before any
    ''' fetch.
    ''' </summary>
    Private m_analyteIndex As Integer
    ''' <summary>
    ''' Parent report width, applied in ReportStart to PrintWidth, both lines and the column
    ''' positions.
    ''' </summary>
    Private m_printWidth As Single
    ''' <summary>
    ''' Used for the analyte query and for the texture and colour description lookups.
    ''' </summary>
    Private m_dataUtil As DataUtil = New DataUtil


    ''' <summary>
    ''' ParentPrintWidth is applied in ReportStart, where it sets the line lengths and column
    ''' positions.
    ''' </summary>
    Public Sub New(ByVal LabTestPrelogged As LabTestPrelogged, ByVal LabTest As Data.LabTest, ByVal LabID As Integer, ByVal ParentPrintWidth As Single)
        ' The constructor only stores its arguments. The LabTest is not read until ReportStart, so
        ' it must still be usable when the report runs.
        MyBase.New()
        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()
        m_labTestPrelogged = LabTestPrelogged
        m_labTest = LabTest
        m_labID = LabID
        m_printWidth = ParentPrintWidth
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Designer code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptSoilAnalysisAnalyte))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_Analyte = New DataDynamics.ActiveReports.TextBox
        Me.text_Result = New DataDynamics.ActiveReports.TextBox
        Me.line_Detail = New DataDynamics.ActiveReports.Line
        Me.Analyte = New DataDynamics.ActiveReports.Field
        Me.Result = New DataDynamics.ActiveReports.Field
        Me.ResultType = New DataDynamics.ActiveReports.Field
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.text_ResultType = New DataDynamics.ActiveReports.TextBox
        Me.text_HeaderResult = New DataDynamics.ActiveReports.TextBox
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.line_Footer = New DataDynamics.ActiveReports.Line
        Me.ResultHeader = New DataDynamics.ActiveReports.Field
        CType(Me.text_Analyte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ResultType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_HeaderResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Analyte, Me.text_Result, Me.line_Detail})
        Me.Detail.Height = 0.1145833!
        Me.Detail.Name = "Detail"
        '
        'text_Analyte
        '
        Me.text_Analyte.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.Border.RightColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.Border.TopColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.DataField = "Analyte"
        Me.text_Analyte.Height = 0.125!
        Me.text_Analyte.Left = 0.1875!
        Me.text_Analyte.Name = "text_Analyte"
        Me.text_Analyte.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.text_Analyte.Text = Nothing
        Me.text_Analyte.Top = 0.0!
        Me.text_Analyte.Width = 4.25!
        '
        'text_Result
        '
        Me.text_Result.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Result.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Result.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.Border.RightColor = System.Drawing.Color.Black
        Me.text_Result.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.Border.TopColor = System.Drawing.Color.Black
        Me.text_Result.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.DataField = "Result"
        Me.text_Result.Height = 0.125!
        Me.text_Result.Left = 4.5!
        Me.text_Result.Name = "text_Result"
        Me.text_Result.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; "
        Me.text_Result.Text = Nothing
        Me.text_Result.Top = 0.0!
        Me.text_Result.Width = 1.9375!
        '
        'line_Detail
        '
        Me.line_Detail.Border.BottomColor = System.Drawing.Color.Black
        Me.line_Detail.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Detail.Border.LeftColor = System.Drawing.Color.Black
        Me.line_Detail.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Detail.Border.RightColor = System.Drawing.Color.Black
        Me.line_Detail.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Detail.Border.TopColor = System.Drawing.Color.Black
        Me.line_Detail.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Detail.Height = 0.0!
        Me.line_Detail.Left = 0.0!
        Me.line_Detail.LineWeight = 1.0!
        Me.line_Detail.Name = "line_Detail"
        Me.line_Detail.Top = 0.0!
        Me.line_Detail.Width = 5.0!
        Me.line_Detail.X1 = 0.0!
        Me.line_Detail.X2 = 5.0!
        Me.line_Detail.Y1 = 0.0!
        Me.line_Detail.Y2 = 0.0!
        '
        'Analyte
        '
        Me.Analyte.DefaultValue = Nothing
        Me.Analyte.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.String
        Me.Analyte.Formula = Nothing
        Me.Analyte.Name = "Analyte"
        Me.Analyte.Tag = Nothing
        '
        'Result
        '
        Me.Result.DefaultValue = Nothing
        Me.Result.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Result.Formula = Nothing
        Me.Result.Name = "Result"
        Me.Result.Tag = Nothing
        '
        'ResultType
        '
        Me.ResultType.DefaultValue = Nothing
        Me.ResultType.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.ResultType.Formula = Nothing
        Me.ResultType.Name = "ResultType"
        Me.ResultType.Tag = Nothing
        '
        'GroupHeader1
        '
        Me.GroupHeader1.BackColor = System.Drawing.Color.LightGray
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_ResultType, Me.text_HeaderResult})
        Me.GroupHeader1.DataField = "ResultType"
        Me.GroupHeader1.Height = 0.21875!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'text_ResultType
        '
        Me.text_ResultType.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ResultType.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultType.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ResultType.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultType.Border.RightColor = System.Drawing.Color.Black
        Me.text_ResultType.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultType.Border.TopColor = System.Drawing.Color.Black
        Me.text_ResultType.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultType.DataField = "ResultType"
        Me.text_ResultType.Height = 0.15!
        Me.text_ResultType.Left = 0.0!
        Me.text_ResultType.Name = "text_ResultType"
        Me.text_ResultType.Style = "ddo-char-set: 0; font-weight: bold; font-style: italic; font-size: 9pt; "
        Me.text_ResultType.Text = Nothing
        Me.text_ResultType.Top = 0.05!
        Me.text_ResultType.Width = 4.25!
        '
        'text_HeaderResult
        '
        Me.text_HeaderResult.Border.BottomColor = System.Drawing.Color.Black
        Me.text_HeaderResult.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HeaderResult.Border.LeftColor = System.Drawing.Color.Black
        Me.text_HeaderResult.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HeaderResult.Border.RightColor = System.Drawing.Color.Black
        Me.text_HeaderResult.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HeaderResult.Border.TopColor = System.Drawing.Color.Black
        Me.text_HeaderResult.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HeaderResult.DataField = "ResultHeader"
        Me.text_HeaderResult.Height = 0.15!
        Me.text_HeaderResult.Left = 4.5!
        Me.text_HeaderResult.Name = "text_HeaderResult"
        Me.text_HeaderResult.Style = "ddo-char-set: 0; font-weight: bold; font-style: italic; font-size: 9pt; "
        Me.text_HeaderResult.Text = Nothing
        Me.text_HeaderResult.Top = 0.05!
        Me.text_HeaderResult.Width = 1.95!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.line_Footer})
        Me.GroupFooter1.Height = 0.0625!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'line_Footer
        '
        Me.line_Footer.Border.BottomColor = System.Drawing.Color.Black
        Me.line_Footer.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Footer.Border.LeftColor = System.Drawing.Color.Black
        Me.line_Footer.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Footer.Border.RightColor = System.Drawing.Color.Black
        Me.line_Footer.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Footer.Border.TopColor = System.Drawing.Color.Black
        Me.line_Footer.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Footer.Height = 0.0!
        Me.line_Footer.Left = 0.0!
        Me.line_Footer.LineWeight = 1.0!
        Me.line_Footer.Name = "line_Footer"
        Me.line_Footer.Top = 0.0!
        Me.line_Footer.Width = 5.0!
        Me.line_Footer.X1 = 0.0!
        Me.line_Footer.X2 = 5.0!
        Me.line_Footer.Y1 = 0.0!
        Me.line_Footer.Y2 = 0.0!
        '
        'ResultHeader
        '
        Me.ResultHeader.DefaultValue = Nothing
        Me.ResultHeader.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.ResultHeader.Formula = Nothing
        Me.ResultHeader.Name = "ResultHeader"
        Me.ResultHeader.Tag = Nothing
        '
        'rptSoilAnalysisAnalyte
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Analyte)
        Me.CalculatedFields.Add(Me.Result)
        Me.CalculatedFields.Add(Me.ResultType)
        Me.CalculatedFields.Add(Me.ResultHeader)
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        CType(Me.text_Analyte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Result, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ResultType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_HeaderResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' Runs once before the first FetchData. It sizes the layout to the parent width, then builds
    ''' m_analyteCollection from the view rows for this lab test. FetchData relies on both the
    ''' collection and the reset index being ready.
    ''' </summary>
    Private Sub rptSoilAnalysisAnalyte_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        Me.PrintWidth = m_printWidth
        ' The detail and footer separator lines are stretched so they span the full parent width.
        line_Detail.X2 = m_printWidth
        line_Footer.X2 = m_printWidth

        ' The result column is kept right-aligned to the parent width and the analyte column takes
        ' the rest. For example, a width of 7.5 gives a result Left of 7.5 - 1.9375 = 5.5625 and
        ' an analyte Width of 7.5 - 0.1875 - 1.9375 = 5.375.
        text_Result.Left = m_printWidth - text_Result.Width
        text_HeaderResult.Left = text_Result.Left
        text_Analyte.Width = m_printWidth - text_Analyte.Left - text_Result.Width
        text_ResultType.Width = text_Analyte.Width

        ' FetchData walks m_analyteCollection from this index.
        m_analyteIndex = 0

        ' These IDs stay -1 when the lab is missing. getNullableInteger also falls back to -1 for
        ' a null ID column.
        Dim textureInID As Integer = -1
        Dim textureOutID As Integer = -1
        Dim colourInID As Integer = -1
        Dim colourOutID As Integer = -1
        Dim labTestLab As Linq.Ref_Lab
        ' getLabTestLab can return Nothing, which the check below handles by leaving all four IDs
        ' at -1.
        labTestLab = m_labTest.getLabTestLab
        If Not labTestLab Is Nothing Then
            textureInID = DataUtil.getNullableInteger(labTestLab.AnalyteID_SoilTextureIn, -1)
            textureOutID = DataUtil.getNullableInteger(labTestLab.AnalyteID_SoilTextureOut, -1)
            colourInID = DataUtil.getNullableInteger(labTestLab.AnalyteID_SoilColourIn, -1)
            colourOutID = DataUtil.getNullableInteger(labTestLab.AnalyteID_SoilColourOut, -1)
        End If


        ' Calculated rows are held here so they can be appended after the analysis rows. This
        ' keeps each ResultType group in one run.
        Dim calulatedAnalyteCollection As New Collections.ArrayList

        ' Returns one row per analyte for this lab test. The view's row order is kept within each
        ' group.
        Dim table As System.Data.DataTable = m_dataUtil.getData("SELECT * FROM vw_LabTestAnalyte_Report WHERE LabTestId = " & m_labTest.ID)
        Dim newAnalyte As ReportAnalyte
        For Each row As System.Data.DataRow In table.Rows
            Dim AnalyteID As Integer = CInt(row("AnalyteID"))
            Dim AnalyteText As String = row("Analyte")
            ' Kept as Object so that DBNull reaches ReportAnalyte.Result, which uses it to choose
            ' text, number or "-".
            Dim ResultText As Object = row("ResultText")
            Dim ResultValue As Object = row("ResultValue")
            Dim addToReport As Boolean = True

            ' Select Case takes the first matching case. The in/out IDs stay -1 when the test has
            ' no lab.
            Select Case AnalyteID
                ' The row is renamed and its stored code is replaced by the matching
                ' Ref_SoilTexture description.
                Case textureOutID
                    AnalyteText = "Soil Texture"
                    Dim texturID As Integer
                    ' The code is read from ResultText when it holds anything, otherwise from
                    ' ResultValue, with 0 as the fallback.
                    If DataUtil.isBlank(row.Item("ResultText")) Then
                        texturID = CInt(DataUtil.convLong(row.Item("ResultValue"), 0))
                    Else
                        texturID = CInt(DataUtil.convLong(row.Item("ResultText"), 0))
                    End If
                    ' Appending "" makes a failed lookup print as empty text. ResultText is then a
                    ' string, so Result() returns the description unformatted.
                    ResultText = m_dataUtil.GetDBField("Ref_SoilTexture", "SoilTextureID", "Description", texturID) & ""
                    ' Clearing the value keeps Result from ever formatting the numeric code.
                    ResultValue = DBNull.Value
                ' Mirrors the texture branch, but looks the code up in Ref_SoilColour.
                Case colourOutID
                    AnalyteText = "Soil Colour"
                    Dim colourID As Integer
                    If DataUtil.isBlank(row.Item("ResultText")) Then
                        colourID = CInt(DataUtil.convLong(row.Item("ResultValue"), 0))
                    Else
                        colourID = CInt(DataUtil.convLong(row.Item("ResultText"), 0))
                    End If
                    ResultText = m_dataUtil.GetDBField("Ref_SoilColour", "SoilColourID", "Description", colourID) & ""
                    ResultValue = DBNull.Value
                ' The raw texture and colour input rows are dropped; only the described output
                ' rows are shown.
                Case textureInID, colourInID
                    ' A dropped row goes into neither list, so it never reaches FetchData.
                    addToReport = False
            End Select

            If addToReport Then
                ' The row is built with the possibly substituted text and value. isCalculated then
                ' decides which of the two lists it joins.
                newAnalyte = New ReportAnalyte(AnalyteID, _
                                                                AnalyteText, _
                                                                CInt(row("ReportDecimalPlaces")), _
                                                                ResultText, _
                                                                ResultValue)
                If newAnalyte.isCalculated Then
                    calulatedAnalyteCollection.Add(newAnalyte)
                Else
                    m_analyteCollection.Add(newAnalyte)
                End If
            End If
        Next

        'add the calculated results to the bottom
        m_analyteCollection.AddRange(calulatedAnalyteCollection)

    End Sub

    ''' <summary>
    ''' Holds one analyte row after texture and colour substitution, ready for FetchData.
    ''' </summary>
    Private Class ReportAnalyte
        'Code to get Analyte value
        Public AnaltyeID As Integer
        ''' <summary>
        ''' AnalyteDescription is what FetchData puts in the Analyte field. ResultText and
        ''' ResultValue may hold DBNull.
        ''' </summary>
        Public AnalyteDescription As String
        Public ReportDecimalPlaces As Integer
        Public ResultText As Object
        Public ResultValue As Object
        ''' <summary>
        ''' Analyte IDs in this fixed list are reported as calculated and sorted into the second
        ''' group.
        ''' </summary>
        Private m_caulatedAnalyteID() As Integer = _
            {69, _
             240, _
             224, _
             103, _
             104, _
             102, _
             230, _
             62, _
             206, _
             66, _
             205, _
             68, _
             175, _
             208, _
             209, _
             214, 63}

        ''' <summary>
        ''' The values are stored as given, with no formatting. Result does the formatting when
        ''' FetchData asks for it.
        ''' </summary>
        Public Sub New(ByVal AnaltyeID As Integer, _
                       ByVal AnalyteDescription As String, _
                       ByVal ReportDecimalPlaces As Integer, _
                       ByVal ResultText As Object, _
                       ByVal ResultValue As Object)
            Me.AnaltyeID = AnaltyeID
            Me.AnalyteDescription = AnalyteDescription
            Me.ReportDecimalPlaces = ReportDecimalPlaces
            Me.ResultText = ResultText
            Me.ResultValue = ResultValue
        End Sub

        ''' <summary>
        ''' Text results win over numeric ones. Numbers are formatted to ReportDecimalPlaces. For
        ''' example, 2 places gives "#,##0.00", so 1234.5 prints as "1,234.50". Zero or negative
        ''' places gives "#,##0". When both values are null it returns "-".
        ''' </summary>
        Public Function Result()
            ' Only DBNull counts as missing here, so an empty string is returned as the result
            ' rather than falling through to the number.
            If Not ResultText Is DBNull.Value Then
                Return ResultText
            End If
            Dim returnFormat As String = "#,##0"
            If Me.ReportDecimalPlaces > 0 Then
                ' StrDup builds one "0" per decimal place. For example, 3 places gives
                ' "#,##0.000".
                returnFormat &= "." & StrDup(Me.ReportDecimalPlaces, "0")
            End If
            If Not ResultValue Is DBNull.Value Then
                Return Strings.Format(ResultValue, returnFormat)
            Else
                Return "-"
            End If
        End Function

        ''' <summary>
        ''' Scans the fixed ID list on every call. ResultType and ResultHeader each call it again,
        ''' so all three always agree for a given row.
        ''' </summary>
        Public Function isCalculated() As Boolean
            For Each id As Integer In m_caulatedAnalyteID
                If id = Me.AnaltyeID Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' This value is the group key, so it must stay in step with isCalculated.
        ''' </summary>
        Public Function ResultType() As String
            ' Calculated rows return "CALCULATED". Because FetchData puts this value in the group
            ' field, changing these strings changes where groups break.
            If Me.isCalculated Then
                Return "CALCULATED"
            Else
                Return "ANALYSIS"
            End If
        End Function

        ''' <summary>
        ''' Depends only on isCalculated, like ResultType. Every row in a group therefore carries
        ''' the same header text for the group header's result column.
        ''' </summary>
        Public Function ResultHeader() As String
            If Me.isCalculated Then
                Return "CALCULATED RESULT"
            Else
                Return "LABORATORY RESULT"
            End If
        End Function

    End Class

    ''' <summary>
    ''' Each call supplies one row from the prepared list. Setting EOF to True at the end stops the
    ''' report.
    ''' </summary>
    Private Sub rptSoilAnalysisAnalyte_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData
        ' The bounds check comes before indexing. With an empty collection, the first call ends
        ' the report with no detail rows.
        If m_analyteIndex >= m_analyteCollection.Count Then
            eArgs.EOF = True
            Exit Sub
        End If
        ' ArrayList returns Object, which is converted to ReportAnalyte on assignment.
        Dim currentAnalyte As ReportAnalyte = m_analyteCollection(m_analyteIndex)
        ' The index is advanced as soon as the row is taken, so each row is delivered exactly
        ' once.
        m_analyteIndex += 1

        Me.Analyte.Value = currentAnalyte.AnalyteDescription
        ' Result is computed per fetch, so its text, formatted number or "-" is decided here.
        Me.Result.Value = currentAnalyte.Result
        Me.ResultType.Value = currentAnalyte.ResultType
        Me.ResultHeader.Value = currentAnalyte.ResultHeader

        ' Reports that a row was supplied, so the engine prints it and calls FetchData again.
        eArgs.EOF = False

    End Sub
End Class
