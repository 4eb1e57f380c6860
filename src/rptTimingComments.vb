Partial Public Class rptTimingComments
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Dim m_seasonYearID As Integer
    Dim m_farmID As Integer

    Dim m_reportRowCollection As ReportRowCollection = New ReportRowCollection(0)
    ''' <summary>
    ''' Holds the row that FetchData served last, while m_reportRowCurrent is the index of the next
    ''' row to serve.
    ''' </summary>
    Dim m_reportRow As ReportRow
    Dim m_reportRowCurrent As Integer

    ''' <summary>
    ''' Starts at 0 and is replaced in the constructor before ReportStart reads it.
    ''' </summary>
    Dim m_printWidth As Single = 0

    Private m_dataUtil As New SoilMate.Data.DataUtil

    ''' <summary>
    ''' Takes a fresh row from the collection and fills only the abbreviation and name, so CropCycle
    ''' is left as the collection set it.
    ''' </summary>
    Private Function addRow(ByVal rowTimingAbbrev, ByVal rowTimingName) As ReportRow
        Dim thisRow As ReportRow = m_reportRowCollection.addRow("", False)
        ' Appending "" turns a Nothing argument into an empty string.
        thisRow.rowTimingAbbrev = rowTimingAbbrev & ""
        thisRow.rowTimingName = rowTimingName & ""
        Return thisRow
    End Function

    ''' <summary>
    ''' Used by SetupDataCollection for each result row, so the group header has a CropCycle value
    ''' to break on.
    ''' </summary>
    Private Function addRow(ByVal rowTimingAbbrev, ByVal rowTimingName, ByVal rowCropCycle) As ReportRow
        Dim thisRow As ReportRow = m_reportRowCollection.addRow("", False)
        thisRow.rowTimingAbbrev = rowTimingAbbrev & ""
        thisRow.rowTimingName = rowTimingName & ""
        thisRow.CropCycle = rowCropCycle & ""
        Return thisRow
    End Function

    ''' <summary>
    ''' Only stores the arguments; no query runs until the report starts.
    ''' </summary>
    Public Sub New(ByVal SeasonYearID As Integer, ByVal FarmID As Integer, ByVal parentPrintWidth As Single)

        m_seasonYearID = SeasonYearID

        m_farmID = FarmID

        ' Kept until ReportStart so the section takes the parent report's width rather than the
        ' designer's 9 inches.
        m_printWidth = parentPrintWidth

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Runs before any FetchData, so the width, rows, index and grouping are all in place before
    ''' the first row is requested.
    ''' </summary>
    Private Sub rptTimingComments_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        ' Set the width of the report.
        Me.PrintWidth = m_printWidth

        ' On a query error this adds no rows, so FetchData ends the data on its first call and
        ' only the title prints.
        Call SetupDataCollection()

        ' Reset to the first row before the report starts fetching data.
        m_reportRowCurrent = 0

        ' A new heading starts whenever CropCycle differs from the previous row, so rows must
        ' arrive sorted by crop cycle or a cycle's heading repeats.
        GroupHeader1.DataField = "CropCycle"

    End Sub

    ''' <summary>
    ''' FetchData writes to these fields by name, so each name must be registered here first.
    ''' </summary>
    Private Sub rptTimingComments_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        ' These names must match the DataField of the detail text boxes and the group header.
        Me.Fields.Add("TimingCommentAbbreviation")
        Me.Fields.Add("TimingCommentName")
        Me.Fields.Add("CropCycle")

    End Sub

    ''' <summary>
    ''' Serves one row per call: with 3 rows, calls read indexes 0, 1 and 2, and the fourth call
    ''' sees 3 &gt;= 3 and sets EOF.
    ''' </summary>
    Private Sub rptTimingComments_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        ' Once every row has been served, end the data; an empty collection prints no detail rows.
        If m_reportRowCurrent >= m_reportRowCollection.Count Then
            eArgs.EOF = True
            Exit Sub
        End If

        ' Tells the engine that the fields below hold a row to print.
        eArgs.EOF = False

        m_reportRow = m_reportRowCollection(m_reportRowCurrent)
        m_reportRowCurrent += 1

        Me.Fields("TimingCommentAbbreviation").Value = m_reportRow.rowTimingAbbrev
        Me.Fields("TimingCommentName").Value = m_reportRow.rowTimingName
        Me.Fields("CropCycle").Value = m_reportRow.CropCycle

    End Sub

    ''' <summary>
    ''' The text boxes are designed at 0.2 in high and the section at 0.2388889 in, so this evens
    ''' their heights to the section's.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        ' Print all of the textboxes as high as the section.
        For Each report As DataDynamics.ActiveReports.TextBox In Detail.Controls
            ' Every control in the section must be a text box, as the loop casts each one to
            ' TextBox and any other control type would fail the cast.
            report.Height = Detail.Height
        Next

    End Sub

    Private Sub GroupHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader1.Format
        ' Reads the CropCycle value of the current row, which FetchData has just set.
        grpCycle.Text = Fields("CropCycle").Value
    End Sub

    ''' <summary>
    ''' The timing comments used by the farm's applications in the season, ordered by crop cycle.
    ''' </summary>
    Private Sub SetupDataCollection()
        ' parms(1) declares two elements, indexes 0 and 1.
        Dim parms(1) As System.Data.SqlClient.SqlParameter
        Dim dt As DataTable

        parms(0) = New System.Data.SqlClient.SqlParameter("@SeasonYearID", m_seasonYearID)
        parms(1) = New System.Data.SqlClient.SqlParameter("@FarmID", m_farmID)
        ' A result of Nothing means the call failed, with the reason kept in lastError.
        dt = m_dataUtil.GetDataSP("sp_rpt_FarmPlanning_TimingComments", parms)
        If dt Is Nothing Then
            MsgBox("Error executing sp_rpt_FarmPlanning_TimingComments - " & m_dataUtil.lastError)
            Exit Sub
        End If

        For Each row As DataRow In dt.Rows
            ' The result columns Abbreviation, TimingCommentName and CropCycle feed the
            ' three-argument overload, in the order the procedure returns them.
            addRow(row("Abbreviation"), row("TimingCommentName"), row("CropCycle"))
        Next
    End Sub

#Region "ActiveReports Designer generated code"
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    ''' <summary>
    ''' Declared WithEvents so Detail_BeforePrint can handle its BeforePrint event.
    ''' </summary>
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private txtTitle As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtTimingAbbreviation As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtTimingCommentName As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Declared WithEvents so GroupHeader1_Format can handle its Format event.
    ''' </summary>
    Friend WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents grpCycle As DataDynamics.ActiveReports.TextBox
    Friend WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptTimingComments))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtTimingAbbreviation = New DataDynamics.ActiveReports.TextBox
        Me.txtTimingCommentName = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.txtTitle = New DataDynamics.ActiveReports.TextBox
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.grpCycle = New DataDynamics.ActiveReports.TextBox
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        CType(Me.txtTimingAbbreviation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTimingCommentName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCycle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtTimingAbbreviation, Me.txtTimingCommentName})
        Me.Detail.Height = 0.2388889!
        Me.Detail.Name = "Detail"
        '
        'txtTimingAbbreviation
        '
        Me.txtTimingAbbreviation.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTimingAbbreviation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTimingAbbreviation.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTimingAbbreviation.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTimingAbbreviation.Border.RightColor = System.Drawing.Color.Black
        Me.txtTimingAbbreviation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTimingAbbreviation.Border.TopColor = System.Drawing.Color.Black
        Me.txtTimingAbbreviation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTimingAbbreviation.DataField = "TimingCommentAbbreviation"
        Me.txtTimingAbbreviation.Height = 0.2!
        Me.txtTimingAbbreviation.Left = 0.0625!
        Me.txtTimingAbbreviation.Name = "txtTimingAbbreviation"
        Me.txtTimingAbbreviation.Style = "ddo-char-set: 0; font-size: 8.25pt; "
        Me.txtTimingAbbreviation.Text = Nothing
        Me.txtTimingAbbreviation.Top = 0.0!
        Me.txtTimingAbbreviation.Width = 1.5!
        '
        'txtTimingCommentName
        '
        Me.txtTimingCommentName.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTimingCommentName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTimingCommentName.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTimingCommentName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTimingCommentName.Border.RightColor = System.Drawing.Color.Black
        Me.txtTimingCommentName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTimingCommentName.Border.TopColor = System.Drawing.Color.Black
        Me.txtTimingCommentName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTimingCommentName.DataField = "TimingCommentName"
        Me.txtTimingCommentName.Height = 0.2!
        Me.txtTimingCommentName.Left = 1.625!
        Me.txtTimingCommentName.Name = "txtTimingCommentName"
        Me.txtTimingCommentName.Style = "ddo-char-set: 0; font-size: 8.25pt; "
        Me.txtTimingCommentName.Text = Nothing
        Me.txtTimingCommentName.Top = 0.0!
        Me.txtTimingCommentName.Width = 4.375!
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtTitle})
        Me.ReportHeader.Height = 0.40625!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'txtTitle
        '
        Me.txtTitle.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTitle.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTitle.Border.RightColor = System.Drawing.Color.Black
        Me.txtTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTitle.Border.TopColor = System.Drawing.Color.Black
        Me.txtTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTitle.Height = 0.21875!
        Me.txtTitle.Left = 0.0625!
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.txtTitle.Text = "Timing Comments:"
        Me.txtTitle.Top = 0.125!
        Me.txtTitle.Width = 2.5625!
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.grpCycle})
        Me.GroupHeader1.Height = 0.25!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'grpCycle
        '
        Me.grpCycle.Border.BottomColor = System.Drawing.Color.Black
        Me.grpCycle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.grpCycle.Border.LeftColor = System.Drawing.Color.Black
        Me.grpCycle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.grpCycle.Border.RightColor = System.Drawing.Color.Black
        Me.grpCycle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.grpCycle.Border.TopColor = System.Drawing.Color.Black
        Me.grpCycle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.grpCycle.Height = 0.1875!
        Me.grpCycle.Left = 0.0625!
        Me.grpCycle.Name = "grpCycle"
        Me.grpCycle.Style = "font-weight: bold; font-size: 8.25pt; "
        Me.grpCycle.Text = Nothing
        Me.grpCycle.Top = 0.0625!
        Me.grpCycle.Width = 1.6875!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.1145833!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'rptTimingComments
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; f" & _
                    "ont-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtTimingAbbreviation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTimingCommentName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpCycle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
