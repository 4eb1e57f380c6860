Partial Public Class rptProductVolumes
    ' Report columns
    Const m_cellCt As Integer = 3         '   Columns in Report
    ''' <summary>
    ''' Field names are built as "Col1" to "Col3" and must match the DataField of txtCol1 to txtCol3
    ''' in the designer, or the cells print empty.
    ''' </summary>
    Const m_fieldName As String = "Col"   '   Name used in Columnheadings

    Private m_seasonYearID As Integer
    Private m_farmID As Integer
    Private m_reportRowCollection As New ReportRowCollection(m_cellCt)
    Private m_reportRow As ReportRow
    Private m_reportRowCurrent As Integer
    Private m_printWidth As Single = 0          '   Indicates Auto width
    Private m_dataUtil As New Data.DataUtil     '   Database functions

    Public Sub New(ByVal SeasonYearID As Integer, ByVal FarmID As Integer, ByVal parentPrintWidth As Single)
        MyBase.New()
        m_seasonYearID = SeasonYearID
        m_farmID = FarmID
        m_printWidth = parentPrintWidth
        Me.InitializeComponent()
    End Sub


    Private Sub rptProductVolumes_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        '   Set defaults
        Dim dPercent As Double = 0.02083333395421505
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        ' Put borders around the columns.
        Dim i As Integer

        For i = 0 To m_cellCt - 1
            ' Controls are looked up by name, so the designer names txtCol1 to txtCol3 must stay
            ' in step with m_cellCt.
            With Me.Detail.Controls.Item("txtCol" & i + 1).Border
                .TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                .BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                .LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                .RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            End With
        Next

        '   Set report width
        Me.PrintWidth = m_printWidth

        '   Collect the data
        Call SetupDataCollection()

        '   Initialise the data pointer
        m_reportRowCurrent = 0

    End Sub

    ' Create variables in the Data Columns collection that can be used by 
    '   textboxes in the report.
    Private Sub rptProductVolumes_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        Dim i As Integer
        For i = 0 To m_cellCt - 1
            Me.Fields.Add(m_fieldName & (i + 1))
        Next
    End Sub

    'Pass the data through to the control.
    Private Sub rptProductVolumes_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData
        '   Determine end of data
        If m_reportRowCurrent >= m_reportRowCollection.Count Then
            ' An empty collection ends the data at once, so no detail rows print.
            eArgs.EOF = True
            Exit Sub
        End If
        eArgs.EOF = False

        '   Retrieve line and return cell values
        m_reportRow = m_reportRowCollection(m_reportRowCurrent)
        ' Advance after reading, so the first fetch returns row 0.
        m_reportRowCurrent += 1
        Dim i As Integer
        For i = 0 To m_cellCt - 1
            ' Cell i feeds field Col(i + 1), e.g. cell 0 goes to Col1.
            Me.Fields(m_fieldName & (i + 1)).Value = m_reportRow.rowCells(i).cellValue
        Next
    End Sub


    ''' <summary>
    ''' Runs for the row most recently fetched; m_reportRow stays Nothing until the first fetch.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        '   Format the row from the settings in the m_reporRowCollection

        'Exit immediately if no more recommendations
        If m_reportRow Is Nothing Then Exit Sub
        '
        '   Set row format
        '
        Dim i As Integer
        For i = 0 To m_cellCt - 1
            Dim txtControl As DataDynamics.ActiveReports.TextBox = _
                    CType(Me.Detail.Controls.Item("txtCol" & CStr(i + 1)), DataDynamics.ActiveReports.TextBox)

            '   Set box borders
            If m_reportRow.rowCells(i).cellBorders Then
                ShowTextBoxBorders(txtControl, True)
            Else
                ShowTextBoxBorders(txtControl, False)
            End If

            '   Set bold
            If m_reportRow.rowCells(i).cellBold Then
                MakeTextBoxBold(txtControl, True)
            Else
                MakeTextBoxBold(txtControl, False)
            End If
        Next
    End Sub

    '   Set the height of the text boxes in the section to the required amount last minute before printing,
    '       can't set it during design
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        Dim txtControl As DataDynamics.ActiveReports.TextBox
        ' Every control in Detail must be a TextBox, or this loop fails on the cast.
        For Each txtControl In Me.Detail.Controls
            txtControl.Height = Me.Detail.Height
        Next

    End Sub


    ' Load the Recommendation blends with the data from the database.
    Private Sub SetupDataCollection()
        Dim blendRecommendation As New Recommendation.Blend(0L, Recommendation.BlendSelections.None)
        Dim reportRow As ReportRow
        Dim dtProductVolumes As DataTable = loadProductVolumeInfo()
        Dim drProductVolumeRow As DataRow
        Dim firstRecord As Boolean = True
        ' firstRecord forces the first heading, so this starting value never suppresses it.
        Dim previousCropCycleID As Integer = 99

        '   Loop for each member
        For Each drProductVolumeRow In dtProductVolumes.Rows

            '   For productVolume definitions
            reportRow = m_reportRowCollection.addRow("", False)
            ' A heading is written only when the crop cycle changes, so rows must arrive grouped
            ' by Sugar_CropCycleID or a cycle heading repeats.
            If firstRecord Or previousCropCycleID <> drProductVolumeRow("Sugar_CropCycleID") Then

                ' Set the crop cycle
                previousCropCycleID = CInt(drProductVolumeRow("Sugar_CropCycleID"))
                reportRow.rowCells(0).cellValue = "Volumes"
                ' An unlisted crop cycle shows just "Volumes".
                Select Case previousCropCycleID
                    Case Enums.CropCycle.Plant
                        reportRow.rowCells(0).cellValue &= " (Plant)"
                    Case Enums.CropCycle.Ratoon1
                        reportRow.rowCells(0).cellValue &= " (Ratoon 1)"
                    Case Enums.CropCycle.Ratoon2
                        reportRow.rowCells(0).cellValue &= " (Ratoon 2)"
                End Select

                firstRecord = False
            Else
                '   repeat
                reportRow.rowCells(0).cellBorders = False
            End If

            '   Blend name
            If Not IsDBNull(drProductVolumeRow("BlendName")) Then
                reportRow.rowCells(1).cellValue = CStr(drProductVolumeRow("BlendName"))
                reportRow.rowCells(2).cellValue = blendRecommendation.ApplicationApplyRateText(Data.DataUtil.convDouble(drProductVolumeRow("SumBlendRateByPaddockSectionArea"), 0.0), CType(Data.DataUtil.convLong(drProductVolumeRow("FPDApplicationTypeID"), 0L), Recommendation.BlendApplicationTypes))
            End If

        Next

    End Sub

    ''' <summary>
    ''' One row per product and crop cycle applied on the farm in the season. On failure the
    ''' message is shown and an empty table is returned.
    ''' </summary>
    Private Function loadProductVolumeInfo() As DataTable
        Dim parms(1) As System.Data.SqlClient.SqlParameter
        Dim dt As DataTable

        parms(0) = New System.Data.SqlClient.SqlParameter("@SeasonYearID", m_seasonYearID)
        parms(1) = New System.Data.SqlClient.SqlParameter("@FarmID", m_farmID)
        dt = m_dataUtil.GetDataSP("sp_rpt_FarmPlanning_ProductVolumes", parms)
        If dt Is Nothing Then
            MsgBox("Error executing sp_rpt_FarmPlanning_ProductVolumes - " & m_dataUtil.lastError)
            Return New DataTable
        End If

        Return dt
    End Function

    Private Sub ShowTextBoxBorders(ByRef txtControl As DataDynamics.ActiveReports.TextBox, ByVal showBorders As Boolean)
        '   Conditionally turn control borders on or off
        Dim borderStyle As DataDynamics.ActiveReports.BorderLineStyle
        If showBorders = True Then
            borderStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Else
            borderStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        End If
        With txtControl
            .Border.TopStyle = borderStyle
            .Border.BottomStyle = borderStyle
            .Border.LeftStyle = borderStyle
            .Border.RightStyle = borderStyle
        End With
    End Sub

    Private Sub MakeTextBoxBold(ByRef txtControl As DataDynamics.ActiveReports.TextBox, ByVal makeBold As Boolean)
        '   Conditionally make text bold
        Dim oldFont As Drawing.Font = txtControl.Font
        If makeBold = True Then
            ' Building from the existing font keeps its family and size and changes only the
            ' style.
            txtControl.Font = New Drawing.Font(txtControl.Font, System.Drawing.FontStyle.Bold)
        Else
            txtControl.Font = New Drawing.Font(txtControl.Font, System.Drawing.FontStyle.Regular)
        End If
        oldFont.Dispose()
    End Sub

End Class
