' Builds a five-column fertilizer-planning table for one farm and season, sized to the width of a
' parent report, with the season's rich-text comments alongside it. The constructor stores the ids
' and the width. ReportStart then loads the paddocks and the comments and builds every table row
' in memory. SetupDataCollection does the row building, with one stored-procedure call per paddock
' and per application. FetchData hands the rows out one per detail record through the cursor
' m_reportRowCurrent and leaves the current row in m_reportRow. Detail_Format then reads that row
' for its borders and bold style, and Detail_BeforePrint makes every cell the same height.
Imports System.Data.SqlClient
Imports SoilMate.Recommendation

Public Class rptFertilizerPlanning

#Region "Class Variables"

    ''' <summary>
    ''' Number of table columns; the controls txtCol1..txtCol5, the fields Col1..Col5 and the
    ''' rowCells indices 0..4 all depend on this count.
    ''' </summary>
    Private Const m_cellCt As Integer = 5
    ''' <summary>
    ''' Prefix of the report field names, giving Col1..Col5 when joined with the 1-based column
    ''' number.
    ''' </summary>
    Private Const m_fieldName As String = "Col"
    Private m_seasonYearID As Integer = 0
    Private m_farmID As Integer = 0
    Private m_dtPaddockInfo As DataTable
    Private m_growingSeasonComments As String = ""
    Private m_dataUtil As New SoilMate.Data.DataUtil
    ''' <summary>
    ''' This first collection is replaced in ReportStart, so only the one built there is ever read.
    ''' </summary>
    Private m_reportRowCollection As New ReportRowCollection(m_cellCt)
    ''' <summary>
    ''' Row most recently handed out by FetchData; Detail_Format reads it, and it stays Nothing
    ''' until the first fetch.
    ''' </summary>
    Private m_reportRow As ReportRow
    ''' <summary>
    ''' Index of the next row FetchData will return, set back to 0 at the end of ReportStart.
    ''' </summary>
    Private m_reportRowCurrent As Integer
    Private m_printWidth As Single = 0

#End Region

    ''' <summary>
    ''' Values are only stored here; they are first used in ReportStart, where the queries and
    ''' layout depend on them.
    ''' </summary>
    Public Sub New(ByVal SeasonYearID As Integer, ByVal FarmID As Integer, ByVal parentPrintWidth As Single)
        MyBase.New()
        m_seasonYearID = SeasonYearID
        m_farmID = FarmID
        m_printWidth = parentPrintWidth
        Me.InitializeComponent()
    End Sub

    Private Sub rptFertilizerPlanning_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim dt As DataTable
        Dim i As Integer
        Dim lineThickness As Double = 1 / 48

        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        ' Create single cell borders around table.
        For i = 0 To m_cellCt - 1
            Me.Detail.Controls.Item("txtCol" & (i + 1)).Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            Me.Detail.Controls.Item("txtCol" & (i + 1)).Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            Me.Detail.Controls.Item("txtCol" & (i + 1)).Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            Me.Detail.Controls.Item("txtCol" & (i + 1)).Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Next

        ' Set up print size accomodate parent report width.
        Me.PrintWidth = m_printWidth
        ' Column 5 takes whatever width is left so the table spans the full print width, less a
        ' 1/48 margin. For example, PrintWidth 10, txtCol1.Left 0.1 and widths 1.5, 2, 1.5, 1.5
        ' give 10-0.1-1.5-2-1.5-1.5-0.0208 = 3.379.
        Me.txtCol5.Width = Me.PrintWidth _
                            - Me.txtCol1.Left - Me.txtCol1.Width _
                            - Me.txtCol2.Width - Me.txtCol3.Width - Me.txtCol4.Width _
                            - (1 / 48)

        ' Load Data
        loadPaddockInfo()
        ' Both ids are Integer fields, so only numbers are concatenated into this query text.
        dt = m_dataUtil.getData("SELECT Comments" _
                            & " FROM GrowingSeasonComment " _
                            & "WHERE FarmID = " & m_farmID _
                            & " AND SeasonYearID = " & m_seasonYearID)
        ' On failure a message is shown and m_growingSeasonComments keeps its previous value,
        ' which is "" on a first run.
        If dt Is Nothing Then
            MessageBox.Show("Error getting GrowingSeasonComment - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf dt.Rows.Count > 0 Then
            ' Only the first matching comment row is used, even if several exist.
            m_growingSeasonComments = dt.Rows(0).Item("Comments")
        Else
            m_growingSeasonComments = ""
        End If

        ' Setup the comments text & size.
        Me.txtComments.Width = Me.PrintWidth
        ' Text is cleared before RTF is assigned so the box shows the rich-text comments rather
        ' than leftover plain text.
        Me.txtComments.Text = ""
        Me.txtComments.RTF = m_growingSeasonComments

        ' The rows are built before the first FetchData, and the collection and cursor are reset so
        ' a rerun starts from the first row.
        m_reportRowCollection = New ReportRowCollection(m_cellCt)
        ' If the paddock query failed, the collection stays empty and the first FetchData reports
        ' EOF, so no detail rows print.
        If m_dtPaddockInfo IsNot Nothing Then
            SetupDataCollection()
        End If
        m_reportRowCurrent = 0
    End Sub

    Private Sub rptFertilizerPlanning_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        Dim i As Integer

        ' Setup fields to hold report data.
        For i = 0 To m_cellCt - 1
            ' Adds the unbound fields Col1..Col5 that FetchData fills by name for each record.
            Me.Fields.Add(m_fieldName & (i + 1))
        Next
    End Sub

    Private Sub rptFertilizerPlanning_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData
        Dim i As Integer

        ' Ends the data once the cursor passes the last built row; with zero rows this happens on
        ' the first call.
        If m_reportRowCurrent >= m_reportRowCollection.Count Then
            eArgs.EOF = True
            Exit Sub
        End If

        eArgs.EOF = False
        ' Keeps the row for Detail_Format, which styles the cells of the record fetched here.
        m_reportRow = m_reportRowCollection(m_reportRowCurrent)
        m_reportRowCurrent += 1

        i = 0
        For i = 0 To m_cellCt - 1
            ' Copies each cell's value into the matching field; the row must hold at least
            ' m_cellCt cells.
            Me.Fields(m_fieldName & (i + 1)).Value = m_reportRow.rowCells(i).cellValue
        Next
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        Dim i As Integer
        Dim txtControl As DataDynamics.ActiveReports.TextBox

        ' Guards against formatting before any row has been fetched.
        If m_reportRow Is Nothing Then
            Exit Sub
        End If

        i = 0
        For i = 0 To m_cellCt - 1
            txtControl = Me.Detail.Controls.Item("txtCol" & (i + 1))
            ' Both branches are needed because the same text boxes are reused for every record, so
            ' a style left unset would carry over from the previous row.
            If m_reportRow.rowCells(i).cellBorders Then
                ShowTextBoxBorders(txtControl, True)
            Else
                ShowTextBoxBorders(txtControl, False)
            End If

            If m_reportRow.rowCells(i).cellBold Then
                MakeTextBoxBold(txtControl, True)
            Else
                MakeTextBoxBold(txtControl, False)
            End If
        Next

    End Sub


    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        Dim txtControl As DataDynamics.ActiveReports.TextBox

        ' Every control in Detail is taken as a TextBox here. Matching each one to the section
        ' height keeps the cell borders aligned when one cell grows taller than its neighbours.
        For Each txtControl In Me.Detail.Controls
            txtControl.Height = Me.Detail.Height
        Next
    End Sub


    ''' <summary>
    ''' Returns False and leaves m_dtPaddockInfo as Nothing when the procedure fails, which is the
    ''' state ReportStart checks before building rows.
    ''' </summary>
    Private Function loadPaddockInfo() As Boolean
        Dim parms(1) As SqlParameter

        parms(0) = New SqlParameter("@SeasonYearID", m_seasonYearID)
        parms(1) = New SqlParameter("@FarmID", m_farmID)

        m_dtPaddockInfo = m_dataUtil.GetDataSP("sp_rpt_FarmPlanning_FertilizerPlanning_PaddockInfo", parms)
        If m_dtPaddockInfo Is Nothing Then ' Error occurred - stop processing.
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' One row per product and timing applied on the paddock in the season, grouped by crop
    ''' cycle. On failure the message is shown and an empty table is returned.
    ''' </summary>
    Private Function loadApplicationInfo(ByVal paddockID As Integer) As DataTable
        Dim parms(1) As SqlParameter
        Dim dt As DataTable

        parms(0) = New SqlParameter("@SeasonYearID", m_seasonYearID)
        parms(1) = New SqlParameter("@PaddockID", paddockID)
        dt = m_dataUtil.GetDataSP("sp_rpt_FarmPlanning_FertilizerPlanning_ApplicationInfo", parms)
        If dt Is Nothing Then
            MsgBox("Error executing sp_rpt_FarmPlanning_FertilizerPlanning_ApplicationInfo - " & m_dataUtil.lastError)
            ' An empty table makes SetupDataCollection's application loop run zero times, so the
            ' paddock still gets its header row.
            Return New DataTable
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Builds one text of "CropName CropVariety area ha" entries joined by ", ". For example, rows
    ''' (Cane, Q1, 12.5) and (Cane, Q2, 1234) give "Cane Q1 12.5 ha, Cane Q2 1,234 ha".
    ''' </summary>
    Private Function getPaddockCropInfo(ByVal paddockID As Integer) As String
        Dim parms(1) As SqlParameter
        Dim dt As DataTable
        Dim dataRow As DataRow
        Dim paddockCropInfo As String = ""

        parms(0) = New SqlParameter("@SeasonYearID", m_seasonYearID)
        parms(1) = New SqlParameter("@PaddockID", paddockID)
        dt = m_dataUtil.GetDataSP("sp_rpt_FarmPlanning_FertilizerPlanning_PaddockCropInfo", parms)
        If dt Is Nothing Then
            MsgBox("Error executing sp_rpt_FarmPlanning_FertilizerPlanning_PaddockCropInfo - " & m_dataUtil.lastError)
            Return ""
        End If

        Dim delimitComma As String = ""
        For Each dataRow In dt.Rows
            paddockCropInfo &= delimitComma & dataRow.Item("CropName") & " "
            paddockCropInfo &= dataRow.Item("CropVariety") & " "
            Dim areaPerCrop = dataRow.Item("AreaPerCrop")
            ' An area that becomes an empty string is replaced by 0, so the entry reads "0 ha".
            If (areaPerCrop & "" = "") Then
                areaPerCrop = 0
            End If
            ' "#,##0.##" adds thousands separators and drops trailing zeros, so 12 prints as "12"
            ' and 1234.567 prints as "1,234.57".
            paddockCropInfo &= Format(areaPerCrop, "#,##0.##") & " ha"
            delimitComma = ", "
        Next

        Return paddockCropInfo
    End Function


    ''' <summary>
    ''' Lists the paddock sections of one application, grouped by identical rate text. For example,
    ''' sections S1, S2 and S3 at 100, 100 and 150 give "S1, S2 - 100 u, S3 - 150 u", where u is the
    ''' unit text for the application type.
    ''' </summary>
    Private Function getApplicationPaddockSectionInfo(ByVal paddockID As Integer, ByVal FPDBlendID As Object, ByVal otherBlendID As Object, ByVal timingCommentID As Integer) As String
        ' The Blend instance is used only to look up unit-per-area text.
        Dim blendApply As New Blend(0, BlendSelections.None)
        Dim blendApplyRatesSections As New ArrayList
        Dim blendApplyRateSection As applyRateSection = Nothing
        Dim blendApplyRate As String
        Dim blendApplyRateFounded As Boolean
        Dim blendApplyRatesSectionsText As String
        Dim delimitComma As String
        Dim parms(4) As SqlParameter
        Dim dt As DataTable
        Dim dataRow As DataRow

        parms(0) = New SqlParameter("@SeasonYearID", m_seasonYearID)
        parms(1) = New SqlParameter("@PaddockID", paddockID)
        parms(2) = New SqlParameter("@FPDBlendID", FPDBlendID)
        parms(3) = New SqlParameter("@OtherBlendID", otherBlendID)
        parms(4) = New SqlParameter("@TimingCommentID", timingCommentID)
        dt = m_dataUtil.GetDataSP("sp_rpt_FarmPlanning_FertilizerPlanning_ApplicationPaddockSectionInfo", parms)
        If dt Is Nothing Then
            MsgBox("Error executing sp_rpt_FarmPlanning_FertilizerPlanning_ApplicationPaddockSectionInfo - " & m_dataUtil.lastError)
            Return ""
        End If

        For Each dataRow In dt.Rows
            ' Sections with a null Rate are left out of the list entirely.
            If Not IsDBNull(dataRow.Item("Rate")) Then
                blendApplyRate = Format(dataRow.Item("Rate"), "#,##0.##") _
                                    & " " & blendApply.GetApplicationTypeUnitPerArea(dataRow.Item("FPDApplicationTypeID"))

                ' Check if a blend apply rate has already been defined -- for possibly multiple sections.
                blendApplyRateFounded = False
                ' Matching is done on the formatted text, so rates that differ only beyond two
                ' decimals fall into the same group.
                For Each blendApplyRateSection In blendApplyRatesSections
                    If blendApplyRateSection.applyRate = blendApplyRate Then
                        blendApplyRateFounded = True
                        Exit For
                    End If
                Next

                If blendApplyRateFounded Then
                    ' After Exit For the loop variable still refers to the matched entry, which is
                    ' how the section name is added to the right group.
                    blendApplyRateSection.sections &= ", " & dataRow.Item("PaddockSectionName")
                Else
                    ' If has not been previously set, set the Blend Apply Rate and paddock section info.
                    blendApplyRateSection = New applyRateSection
                    blendApplyRateSection.applyRate = blendApplyRate
                    blendApplyRateSection.sections = dataRow.Item("PaddockSectionName")
                    blendApplyRatesSections.Add(blendApplyRateSection)
                End If
            End If
        Next

        blendApplyRatesSectionsText = ""
        delimitComma = ""
        ' Groups appear in the order their rate was first seen.
        For Each blendApplyRateSection In blendApplyRatesSections
            blendApplyRatesSectionsText &= delimitComma & blendApplyRateSection.sections _
                                            & " - " & blendApplyRateSection.applyRate
            delimitComma = ", "
        Next

        Return blendApplyRatesSectionsText
    End Function


    ''' <summary>
    ''' For each paddock this adds one bold header row, then one row per application returned by
    ''' loadApplicationInfo. ReportStart calls it only when m_dtPaddockInfo is not Nothing.
    ''' </summary>
    Private Sub SetupDataCollection()
        Dim reportRow As ReportRow
        Dim paddockID As Integer = 0
        Dim blendApply As New Blend(0, BlendSelections.None)
        Dim paddockCropInfo As String = ""
        Dim dataRow As DataRow
        Dim dtPaddockApplications As DataTable
        Dim dtPaddockApplicationRow As DataRow
        Dim paddockApplicationFirstTime As Boolean
        Dim paddockCropcycleID As Integer

        For Each dataRow In m_dtPaddockInfo.Rows
            paddockID = dataRow.Item("PaddockID")
            reportRow = m_reportRowCollection.addRow("", False)
            reportRow.rowCells(0).cellValue = "Paddock"
            reportRow.rowCells(0).cellBold = True
            reportRow.rowCells(1).cellValue = dataRow.Item("PaddockName")
            reportRow.rowCells(1).cellBold = True
            reportRow.rowCells(2).cellValue = ""
            ' The area is joined in unformatted, unlike the crop areas in column 5.
            reportRow.rowCells(3).cellValue = dataRow.Item("PaddockArea") & " ha Total"
            reportRow.rowCells(3).cellBold = True
            reportRow.rowCells(4).cellValue = getPaddockCropInfo(paddockID)
            reportRow.rowCells(4).cellBold = True


            dtPaddockApplications = loadApplicationInfo(paddockID)

            paddockApplicationFirstTime = True
            paddockCropcycleID = 0
            For Each dtPaddockApplicationRow In dtPaddockApplications.Rows
                reportRow = m_reportRowCollection.addRow("", False)

                ' Or evaluates both sides, so Sugar_CropCycleID must be non-null on every row,
                ' including the first. A new "Application" label starts whenever the cycle
                ' changes; cycles 1, 1, 2 give "(Plant)", a continuation row, then "(Ratoon 1)".
                If paddockApplicationFirstTime Or (dtPaddockApplicationRow.Item("Sugar_CropCycleID") <> paddockCropcycleID) Then
                    ' All items on first row for paddock with topBorderLine.
                    reportRow.rowCells(0).cellValue = "Application"
                    paddockCropcycleID = dtPaddockApplicationRow.Item("Sugar_CropCycleID")
                    ' Cycle values other than 1, 2 or 3 get the plain "Application" label.
                    Select Case paddockCropcycleID
                        Case 1
                            reportRow.rowCells(0).cellValue &= " (Plant)"
                        Case 2
                            reportRow.rowCells(0).cellValue &= " (Ratoon 1)"
                        Case 3
                            reportRow.rowCells(0).cellValue &= " (Ratoon 2)"
                    End Select
                    paddockApplicationFirstTime = False
                Else
                    ' Subsequent items for Paddock do not have a top borderline.
                    reportRow.rowCells(0).cellBorders = False

                End If

                reportRow.rowCells(1).cellValue = Convert.ToString(dtPaddockApplicationRow.Item("TimingCommentAbbrev"))
                ' Null or unconvertible rate and type values become 0 through the default
                ' arguments before the total text is built.
                reportRow.rowCells(3).cellValue _
                    = blendApply.ApplicationApplyRateText(SoilMate.Data.DataUtil.convDouble(dtPaddockApplicationRow.Item("BlendRateByPaddockSectionArea"), 0), _
                                                            SoilMate.Data.DataUtil.convLong(dtPaddockApplicationRow.Item("FPDApplicationTypeID"), 0)) _
                    & " total"

                Dim FPDBlendID As Object = dtPaddockApplicationRow.Item("FPDBlendID")
                Dim otherBlendID As Object = dtPaddockApplicationRow.Item("OtherBlendID")
                ' Assigned directly to an Integer, so TimingCommentID must be non-null.
                Dim TimingCommentID As Integer = dtPaddockApplicationRow.Item("TimingCommentID")

                ' When both blend ids are present, the FPD blend name is shown; both ids are still
                ' passed to the section lookup.
                If Not IsDBNull(FPDBlendID) Then
                    reportRow.rowCells(2).cellValue = Convert.ToString(dtPaddockApplicationRow.Item("BlendName"))
                    reportRow.rowCells(4).cellValue = getApplicationPaddockSectionInfo(paddockID, FPDBlendID, otherBlendID, TimingCommentID)
                ElseIf Not IsDBNull(otherBlendID) Then
                    reportRow.rowCells(2).cellValue = Convert.ToString(dtPaddockApplicationRow.Item("OtherBlendName"))
                    reportRow.rowCells(4).cellValue = getApplicationPaddockSectionInfo(paddockID, FPDBlendID, otherBlendID, TimingCommentID)
                Else
                    ' Rows with neither blend id leave the section column empty.
                    reportRow.rowCells(2).cellValue = "Undefined Blend"
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' Applies the same style to all four sides: Solid when showBorders is True, None otherwise.
    ''' </summary>
    Private Sub ShowTextBoxBorders(ByRef txtControl As DataDynamics.ActiveReports.TextBox, ByVal showBorders As Boolean)
        Dim borderLineStyle As DataDynamics.ActiveReports.BorderLineStyle

        If showBorders Then
            borderLineStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Else
            borderLineStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        End If

        txtControl.Border.TopStyle = borderLineStyle
        txtControl.Border.BottomStyle = borderLineStyle
        txtControl.Border.LeftStyle = borderLineStyle
        txtControl.Border.RightStyle = borderLineStyle
    End Sub

    Private Sub MakeTextBoxBold(ByRef txtControl As DataDynamics.ActiveReports.TextBox, ByVal makeBold As Boolean)
        If makeBold Then
            ' The new Font copies the family and size from the current font and replaces only its
            ' style; Regular also clears any italic or underline.
            txtControl.Font = New Font(txtControl.Font, FontStyle.Bold)
        Else
            txtControl.Font = New Font(txtControl.Font, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Pairs one formatted rate with a comma-joined list of the paddock section names that share
    ''' it.
    ''' </summary>
    Private Class applyRateSection
        Public applyRate As String
        Public sections As String

    End Class

End Class
