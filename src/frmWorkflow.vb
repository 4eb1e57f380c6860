' Builds the main workflow dashboard, which shows a Recent list of the latest purchase orders and
' recommendations, two charts of purchase order fill status and lab test matching, and buttons
' that open other screens as children of g_frmMainRibbon. Loading runs through reloadData, which
' first rebuilds the recent list from a new LINQ data context and then refills the charts, and the
' Load event calls it once. Each recent title label carries a Tag made of a [po] or [rec] prefix
' plus the ID, and editRecent reads that prefix back to choose which detail form to open. Clicks
' on chart points or legend items are turned into a numeric filter by matching the start of the
' label text, and that filter is passed to the matching search form.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Collections.Generic
Imports SoilMate.Data
Imports SoilMate.Linq
Imports C1.Win.C1FlexGrid

Public Class frmWorkflow

#Region "Private"
    ''' <summary>
    ''' Holds one row of the Recent list and is filled by the two LINQ queries in loadRecentList.
    ''' ItemImage is a resource name that addRecentEntry looks up, and ItemID is a string so that
    ''' purchase order numbers and recommendation IDs can share one field.
    ''' </summary>
    Private Class RecentEntry
        Public ItemImage As String
        Public Title As String
        Public Description As String
        Public ItemType As Integer
        Public ItemID As String
        Public DateModified As Date
    End Class
    ''' <summary>
    ''' Replaced, not appended to, on each loadRecentList call, and holds the merged entries in the
    ''' order they are displayed.
    ''' </summary>
    Private m_EntryList As New List(Of RecentEntry)

    ''' <summary>
    ''' Row indexes of gridLTStat that hold clickable counts, matching the rows that
    ''' formatSummaryGrid fills: row 1 is Unfilled, and rows 3 and 4 are under Lab Tests. Moving a
    ''' row there means changing these values as well.
    ''' </summary>
    Private Enum StatRow
        UnfilledOrders = 1
        UnmatchedTests = 3
        UnmatchedNoReco = 4
    End Enum
    ''' <summary>
    ''' Column 2 is where formatSummaryGrid writes the counts, and only that column reacts to hover
    ''' and clicks.
    ''' </summary>
    Private Enum StatCol
        PropertyCount = 2
    End Enum
    ''' <summary>
    ''' Stored in RecentEntry.ItemType and switched on in addRecentEntry to choose the [po] or [rec]
    ''' Tag prefix.
    ''' </summary>
    Private Enum RecentType
        PurchaseOrder = 1
        Recommendation = 2
    End Enum
#End Region

#Region "Private Form Routines"
    ''' <summary>
    ''' Hover handler shared by the recent title labels. Sender is typed Object, so the Font
    ''' assignment is late-bound and needs Option Strict Off. The underline and the hand cursor make
    ''' the label look like a link, and changeMousePointerToDefault restores the same 11 pt Tahoma
    ''' face without the underline.
    ''' </summary>
    Private Sub changeMousePointerToHand(ByVal sender As Object, _
                        ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Hand
        sender.Font = New System.Drawing.Font("Tahoma", 11, FontStyle.Underline)
    End Sub
    Private Sub changeMousePointerToDefault(ByVal sender As Object, _
                    ByVal e As System.EventArgs)

        Me.Cursor = Cursors.Default
        sender.Font = New System.Drawing.Font("Tahoma", 11, FontStyle.Regular)
    End Sub
    ''' <summary>
    ''' Click handler for recent titles that decodes the Tag set in addRecentEntry. A Tag containing
    ''' [rec] opens the recommendation detail form in edit mode, maximized. Any other Tag is treated
    ''' as a purchase order, so its [po] prefix is stripped and frmPurchaseOrder opens with the
    ''' rest, for example [po]PO1001 gives PO1001.
    ''' </summary>
    Private Sub editRecent(ByVal sender As Object, _
            ByVal e As System.EventArgs)

        If sender.tag.ToString.ToLower.Contains("[rec]") Then
            ' Removing the prefix leaves only the ID text, and the implicit String to Integer
            ' conversion turns [rec]42 into 42.
            Dim strRecommendationID As Integer = sender.tag.ToString.Replace("[rec]", "")
            Dim reco As New Data.Recommendation
            Dim frm As frmDetailRecommendation = reco.formDetail(EditModes.Edit, strRecommendationID)
            frm.MdiParent = g_frmMainRibbon
            frm.WindowState = FormWindowState.Maximized
            frm.Show()
            ' Exit Sub keeps the purchase order branch below from also running for a
            ' recommendation.
            Exit Sub
        End If

        Dim strPurchaseOrderNo As String = sender.tag.ToString.Replace("[po]", "")
        Dim frmPO As New frmPurchaseOrder(strPurchaseOrderNo)
        frmPO.MdiParent = g_frmMainRibbon
        frmPO.Show()
    End Sub
    ''' <summary>
    ''' Appends three items to ipRecent for one entry: an icon, a clickable title and a smaller
    ''' last-modified line. The panel lays items out in the order they are added, so this order
    ''' fixes how each entry looks.
    ''' </summary>
    Private Sub addRecentEntry(ByVal pRecentEntry As RecentEntry)

        Dim ii As New C1.Win.C1InputPanel.InputImage
        Dim il1 As New C1.Win.C1InputPanel.InputLabel
        Dim il2 As New C1.Win.C1InputPanel.InputLabel

        'A. Image
        ii.Image = My.Resources.ResourceManager.GetObject(pRecentEntry.ItemImage)
        ' Break None keeps the title on the same row as the image, while each label uses Break Row
        ' so that the next item starts a new row.
        ii.Break = C1.Win.C1InputPanel.BreakType.None
        ii.Padding = New Padding(10, 0, 0, 0)


        'row 1 input
        'B. Title 
        il1.Text = pRecentEntry.Title
        il1.Font = New Font("Tahoma", 11)
        il1.ForeColor = Color.White
        AddHandler il1.MouseEnter, AddressOf changeMousePointerToHand
        AddHandler il1.MouseLeave, AddressOf changeMousePointerToDefault
        AddHandler il1.Click, AddressOf editRecent
        il1.Break = C1.Win.C1InputPanel.BreakType.Row

        ' Only the two RecentType values set a Tag, so an entry of any other type gets no Tag.
        Select Case pRecentEntry.ItemType
            Case RecentType.PurchaseOrder
                il1.Tag = "[po]" & pRecentEntry.ItemID.ToString
            Case RecentType.Recommendation
                il1.Tag = "[rec]" & pRecentEntry.ItemID.ToString
        End Select

        'row 2 input
        'C. Description
        il2.Text = "Last modified on " & Format(utcToLocal(pRecentEntry.DateModified), "dd-MMM-yyyy hh:mm tt")
        ' The text above passes DateModified through utcToLocal before formatting, so the stored
        ' value is shown in local time in a 12-hour form with AM or PM.
        il2.Font = New Font("Tahoma", 9)
        il2.ForeColor = Color.White
        il2.Break = C1.Win.C1InputPanel.BreakType.Row
        il2.Padding = New Padding(10, 0, 0, 5)

        'add to input panel
        With ipRecent
            .Items.Add(ii)
            .Items.Add(il1)
            .Items.Add(il2)
        End With

    End Sub
    ''' <summary>
    ''' ToLocalTime converts with the machine's current time zone. It treats a value whose Kind is
    ''' Unspecified as UTC and returns a value already marked Local unchanged.
    ''' </summary>
    Private Function utcToLocal(myUTC As Date) As Date
        Dim localDate As Date = Nothing
        localDate = myUTC.ToLocalTime
        Return localDate
    End Function
    ''' <summary>
    ''' Rebuilds ipRecent from scratch. It adds the Recent heading, then takes the five most
    ''' recently modified purchase orders and the five most recently modified recommendations, and
    ''' merges them newest first, so at most ten entries appear. A failure in the queries is shown
    ''' in a message box, and any items added before it stay in the panel.
    ''' </summary>
    Private Sub loadRecentList()

        ' A new data context is made on each call, so each reload reads the current data.
        Dim dc As New SoilMate_LinqDataContext(g_connectionString)
        Dim recent As List(Of RecentEntry)
        Dim recent2 As List(Of RecentEntry)

        Try
            ' Clearing first lets reloadData run again and again without duplicating the heading
            ' or the entries.
            ipRecent.Items.Clear()
            With ipRecent
                Dim il As New C1.Win.C1InputPanel.InputLabel
                il.Font = New Font("Verdana", 12)
                il.Text = "Recent"
                il.ForeColor = Color.White
                il.Padding = New Padding(10, 50, 0, 25)
                il.Break = C1.Win.C1InputPanel.BreakType.Row
                ipRecent.Items.Add(il)
            End With

            ' Prelogged lab test rows are grouped by purchase order, and the latest DateModified
            ' in each group stands for that order's last change. Take(5) after the descending sort
            ' keeps the five newest orders.
            recent = (From x In dc.LabTestPreloggeds _
                    Group By PurchaseOrderNo = x.PurchaseOrderNo _
                    Into LastModified = Max(x.DateModified) _
                    Order By LastModified Descending _
                    Select New RecentEntry() With {.Description = "Last modified " & LastModified, _
                                                     .Title = PurchaseOrderNo, _
                                                     .ItemImage = "EditIcon", _
                                                     .ItemType = RecentType.PurchaseOrder,
                                                      .ItemID = PurchaseOrderNo,
                                                      .DateModified = LastModified} _
                    ).Take(5).ToList

            ' Grouping on both the ID and the name gives one entry per ID and name pair, so the
            ' same ID stored with two different names would form two groups.
            recent2 = (From x In dc.Recommendations _
                    Group By x.RecommendationID, x.RecommendationName _
                    Into LastModified = Max(x.DateModified) _
                    Order By LastModified Descending _
                    Select New RecentEntry() With {.Description = "Last modified " & LastModified, _
                                                        .Title = RecommendationName, _
                                                        .ItemImage = "recommendation", _
                                                        .ItemType = RecentType.Recommendation,
                                                        .ItemID = RecommendationID.ToString,
                                                       .DateModified = LastModified} _
                    ).Take(5).ToList

            ' RecentEntry defines no Equals, so Union compares references and keeps every one of
            ' the up to ten entries. The sort then interleaves both kinds by date.
            m_EntryList = (From x In recent.Union(recent2) _
                                Order By x.DateModified Descending _
                                Select x) _
                                .ToList

            For Each entry As RecentEntry In m_EntryList
                addRecentEntry(entry)
            Next

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Refills chPO and chTests. Points are cleared first because each reload adds new points. The
    ''' purchase order chart splits the distinct purchase order numbers into unfilled, partial and
    ''' the rest, which is labelled Filled. The test chart splits all lab tests into those that have
    ''' a prelogged row and those that do not.
    ''' </summary>
    Private Sub loadChartData()

        'Clear charts first
        chPO.Series("Series1").Points.Clear()
        chTests.Series("Series1").Points.Clear()

        'purchase order chart
        Dim po As New Data.PurchaseOrder
        Dim dc As New SoilMate_LinqDataContext(g_connectionString)

        Dim intUnfilledPOs As Integer = po.getStatusCount(3, "") '3 -> unfilled
        Dim intPartialPOs As Integer = po.getStatusCount(2, "") '2 -> partial
        ' Filled is derived, not queried. With 12 distinct orders, 4 unfilled and 3 partial, the
        ' Filled slice is 12 - 4 - 3 = 5.
        Dim intTotalPOs As Integer = (From x In dc.LabTestPreloggeds Select x.PurchaseOrderNo).Distinct.Count

        ' Each label begins with the words that chPO_MouseDown tests with StartsWith and ends with
        ' the count in brackets, so changing the wording changes which filter a click opens.
        chPO.Series("Series1").Points.AddXY("Unfilled (" & intUnfilledPOs.ToString & ")", intUnfilledPOs)
        chPO.Series("Series1").Points.AddXY("Partially Filled (" & intPartialPOs.ToString & ")", intPartialPOs)
        chPO.Series("Series1").Points.AddXY("Filled (" & (intTotalPOs - intUnfilledPOs - intPartialPOs).ToString & ")", intTotalPOs - intUnfilledPOs - intPartialPOs)


        Try

            'lab test chart
            Dim findTotalTests = (From x In dc.LabTests _
                            Select x).Count

            ' This counts distinct lab tests that at least one prelogged row refers to.
            Dim findMatchedTests = (From x In dc.LabTests _
                Join y In dc.LabTestPreloggeds On x.LabTestID Equals y.LabTestID _
                Select x.LabTestID).Distinct.Count

            ' For example, 50 tests of which 35 are referenced by prelogged rows gives 15
            ' unmatched.
            Dim intUnmatchedTests As Integer = findTotalTests - findMatchedTests

            chTests.Series("Series1").Points.AddXY("Unmatched (" & intUnmatchedTests.ToString & ")", intUnmatchedTests)
            chTests.Series("Series1").Points.AddXY("Matched (" & findMatchedTests.ToString & ")", findMatchedTests)

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
        
        dc = Nothing

    End Sub
#End Region

#Region "Public Form Functions"
    ''' <summary>
    ''' Public entry point for refreshing the dashboard, also called once from the Load handler. The
    ''' recent list and the charts load independently, and each of them catches its own query
    ''' errors.
    ''' </summary>
    Public Sub reloadData()
        'Main form containing all of the workflow logic

        loadRecentList()
        loadChartData()

    End Sub
#End Region

#Region "Form Event Handlers"
    ''' <summary>
    ''' Closing the dashboard ends the whole application. The Static flag keeps its value between
    ''' calls, so a repeated FormClosing returns at once instead of calling Exit again, and errors
    ''' from Exit are ignored.
    ''' </summary>
    Private Sub frmWorkflow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Application.Exit closes this form again; Mono, unlike .NET, raises FormClosing for it.
        Static exiting As Boolean
        If exiting Then Exit Sub
        exiting = True
        Try
            Application.Exit()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' For users with limited access, the recommendation list button and the management trading
    ''' name button are disabled before the data is loaded.
    ''' </summary>
    Private Sub frmWorkflow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If g_currentUserLimitedAccess Then
            ButtonX1.Enabled = False
            btnXMgmt.Enabled = False
        End If

        reloadData()

    End Sub
    Private Sub frmWorkflow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Any restore or resize snaps the form straight back to maximized. Mono, unlike .NET,
        ' activates an MDI child maximized while another child is active, so the snap waits
        ' until the dashboard is the active child again.
        If Me.MdiParent Is Nothing OrElse Me.MdiParent.ActiveMdiChild Is Me Then Me.WindowState = FormWindowState.Maximized
    End Sub
    ''' <summary>
    ''' Docking Panel1 again after a drag resize makes it fill the client area once more.
    ''' </summary>
    Private Sub frmWorkflow_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Panel1.Dock = DockStyle.Fill
    End Sub
#End Region

#Region "Grid Routines"
    ''' <summary>
    ''' Lays out gridLTStat as a small table with two sections, each with a merged header row
    ''' followed by rows that hold a label in column 1 and a count in column 2. These positions are
    ''' the ones StatRow and StatCol name, so the click and hover handlers depend on them.
    ''' </summary>
    Private Sub formatSummaryGrid()

        'format the grid, using merged cells
        Dim pocl As New Data.PurchaseOrder

        'define look for header
        Dim styleHeader As CellStyle = gridLTStat.Styles.Add("SumHdr")
        styleHeader.ForeColor = Color.White
        styleHeader.Font = New Font("Verdana", 7, FontStyle.Bold)
        styleHeader.BackColor = Color.ForestGreen

        'define look for body
        Dim stylePlain As CellStyle = gridLTStat.Styles.Add("SumNormal")
        stylePlain.ForeColor = Color.Black
        stylePlain.Font = New Font("Verdana", 7, FontStyle.Regular)

        'define look for body
        Dim styleUnderline As CellStyle = gridLTStat.Styles.Add("SumUnderline")
        styleUnderline.ForeColor = Color.Blue
        styleUnderline.Font = New Font("Verdana", 7, FontStyle.Underline)


        'We need a horizontal and vertical grid but cannot quite pull this off in VB
        'in the meantime let's just use the Tree.Lines as VertLines
        'specify a cell range
        gridLTStat.AllowMerging = AllowMergingEnum.Custom
        Dim rg As CellRange

        'define merged cell range for header
        rg = gridLTStat.GetCellRange(0, 0, 0, 3)
        ' Merging columns 0 to 3 of row 0 lets the header span the table, and AllowMerging has to
        ' be Custom for MergedRanges to take effect.
        gridLTStat.MergedRanges.Add(rg)

        'apply header look
        gridLTStat.Rows(0)(1) = "Purchase Orders"
        gridLTStat.SetCellStyle(0, 1, styleHeader)

        'set text formatting
        gridLTStat.Rows(1)(1) = "Unfilled"
        ' Status 3 is the same unfilled count that loadChartData puts on the purchase order chart.
        gridLTStat.Rows(1)(2) = pocl.getStatusCount(3, "").ToString

        gridLTStat.SetCellStyle(1, 1, stylePlain)
        gridLTStat.SetCellStyle(1, 2, styleUnderline)

        'define merged cell range for header
        rg = gridLTStat.GetCellRange(2, 0, 2, 3)
        gridLTStat.MergedRanges.Add(rg)

        'apply header look
        gridLTStat.Rows(2)(1) = "Lab Tests"
        gridLTStat.SetCellStyle(2, 1, styleHeader)

        'set text formatting
        gridLTStat.Rows(3)(1) = "Unmatched"
        gridLTStat.Rows(3)(2) = "8"

        gridLTStat.SetCellStyle(3, 1, stylePlain)
        gridLTStat.SetCellStyle(3, 2, styleUnderline)

        'set text formatting
        gridLTStat.Rows(4)(1) = "Matched, no recommendations"
        gridLTStat.Rows(4)(2) = "5"

        gridLTStat.SetCellStyle(4, 1, stylePlain)
        gridLTStat.SetCellStyle(4, 2, styleUnderline)

    End Sub
    ''' <summary>
    ''' Acts only on clicks in the count column. Row 1 opens the purchase order search filtered to
    ''' status 3, the same code that the grid counts as unfilled.
    ''' </summary>
    Private Sub gridLTStat_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs)
        'When user clicks on a hyperlinked cell

        Dim intMouseRow As Integer = gridLTStat.MouseRow
        Dim intMouseCol As Integer = gridLTStat.MouseCol

        If intMouseCol <> StatCol.PropertyCount Then Exit Sub

        Select Case intMouseRow
            Case StatRow.UnfilledOrders
                'display PO list screen with search set appropriately
                Dim frmPOSearch As New frmPOSearch1
                frmPOSearch.POFilter = 3

                frmPOSearch.MdiParent = g_frmMainRibbon
                frmPOSearch.Show()

            Case StatRow.UnmatchedTests
                'display list of unmatched tests
            Case StatRow.UnmatchedNoReco

        End Select

    End Sub
    ''' <summary>
    ''' Shows the hand cursor over exactly the cells that gridLTStat_Click looks at, which are
    ''' column 2 of rows 1, 3 and 4.
    ''' </summary>
    Private Sub gridLTStat_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim intMouseRow As Integer = gridLTStat.MouseRow
        Dim intMouseCol As Integer = gridLTStat.MouseCol

        If intMouseCol = StatCol.PropertyCount And _
                (intMouseRow = StatRow.UnfilledOrders Or _
                intMouseRow = StatRow.UnmatchedTests Or _
                intMouseRow = StatRow.UnmatchedNoReco) Then

            gridLTStat.Cursor = Cursors.Hand
        Else
            gridLTStat.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Hit-tests the click point. A data point or its label gives the point's AxisLabel, and a
    ''' legend item gives the legend cell text. Anything else leaves ktest empty, so nothing opens.
    ''' The text is lowercased and compared by its start.
    ''' </summary>
    Private Sub chPO_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles chPO.MouseDown
        'Display PO list screen with application of filter that renders 
        'If user clicks on legend
        Dim pOFilter As Nullable(Of Integer)
        pOFilter = Nothing

        Try
            Dim myHitTestResult As HitTestResult = chPO.HitTest(e.X, e.Y)
            Dim ktest As String = ""

            Select Case myHitTestResult.ChartElementType
                Case ChartElementType.DataPoint, ChartElementType.DataPointLabel
                    ' AddXY with a string X value stores it as the AxisLabel, so this is the label
                    ' text built in loadChartData.
                    ktest = CType(myHitTestResult.Object, DataPoint).AxisLabel.ToLower
                Case ChartElementType.LegendItem
                    ktest = CType(myHitTestResult.SubObject, LegendCell).Text.ToLower
            End Select

            If ktest <> "" Then
                ' Because StartsWith anchors at the first character, "unfilled (4)" and "partially
                ' filled (3)" never match the "filled" test. The mapping is partial 2, filled 1
                ' and unfilled 3, the same codes that are passed to getStatusCount.
                If ktest.StartsWith("partially filled") Then
                    pOFilter = 2
                ElseIf ktest.StartsWith("filled") Then
                    pOFilter = 1
                ElseIf ktest.StartsWith("unfilled") Then
                    pOFilter = 3
                End If

                If pOFilter.HasValue Then
                    Dim frmPOSearch As New frmPOSearch1
                    frmPOSearch.POFilter = pOFilter
                    frmPOSearch.MdiParent = g_frmMainRibbon
                    frmPOSearch.Show()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub btnXTests_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXTests.Click
        'display Lab Test Summary screen
        Dim myForm As Form = New frmLabTestSearch
        myForm.MdiParent = g_frmMainRibbon
        myForm.Show()

    End Sub
    Private Sub btnXPO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXPO.Click
        'display PO list screen
        Dim frmPO As New frmPOSearch1

        frmPO.MdiParent = g_frmMainRibbon
        frmPO.Show()
    End Sub
    Private Sub ButtonX1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX1.Click
        'display recommendation list screen
        Dim frmReco As New frmRecommendationSearch
        frmReco.MdiParent = g_frmMainRibbon
        frmReco.Show()
    End Sub
    ''' <summary>
    ''' Opens the same trading name form as btnXMgmt_Click, but with TreeListType 1, and the two
    ''' buttons differ only in that value.
    ''' </summary>
    Private Sub ButtonX2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX2.Click
        'display Trading Name screen

        Dim frmTrade As New frmTradingName
        frmTrade.TreeListType = 1

        frmTrade.MdiParent = g_frmMainRibbon
        frmTrade.Show()

    End Sub

    ''' <summary>
    ''' Uses the same hit test as chPO_MouseDown. A label starting with unmatched opens
    ''' frmLabTestSearch with LTFilter 2, and one starting with matched opens it with LTFilter 1.
    ''' Because StartsWith anchors at the start, "unmatched (15)" never falls into the matched
    ''' branch.
    ''' </summary>
    Private Sub chTests_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles chTests.MouseDown
        'If user clicks on legend, load filtered data
        Dim lTFilter As Nullable(Of Integer)
        lTFilter = Nothing

        Try
            Dim myHitTestResult As HitTestResult = chTests.HitTest(e.X, e.Y)
            Dim ktest As String = ""

            Select Case myHitTestResult.ChartElementType
                Case ChartElementType.DataPoint, ChartElementType.DataPointLabel
                    ktest = CType(myHitTestResult.Object, DataPoint).AxisLabel.ToLower
                Case ChartElementType.LegendItem
                    ktest = CType(myHitTestResult.SubObject, LegendCell).Text.ToLower
            End Select

            If ktest <> "" Then
                If ktest.StartsWith("unmatched") Then
                    lTFilter = 2
                ElseIf ktest.StartsWith("matched") Then
                    lTFilter = 1
                End If

                If lTFilter.HasValue Then
                    Dim frm As New frmLabTestSearch
                    frm.LTFilter = lTFilter
                    frm.MdiParent = g_frmMainRibbon
                    frm.Show()
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
    Private Sub btnXCP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXCP.Click
        'Display Corner post list
        Dim frm As New frmCornerPost
        frm.MdiParent = g_frmMainRibbon
        frm.Show()
    End Sub
    Private Sub ButtonX4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX4.Click
        'Display import/export options
        Dim frm As New frmImportExport
        frm.MdiParent = g_frmMainRibbon
        frm.Show()
    End Sub
    ''' <summary>
    ''' Exits the whole application, which also raises frmWorkflow_FormClosing for this form.
    ''' </summary>
    Private Sub btnXClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXClose.Click
        Application.Exit()
    End Sub

#End Region

    ''' <summary>
    ''' Opens the trading name form with TreeListType 2, and frmWorkflow_Load disables this button
    ''' for users with limited access.
    ''' </summary>
    Private Sub btnXMgmt_Click(sender As System.Object, e As System.EventArgs) Handles btnXMgmt.Click
        'display Trading Name screen
        Dim frmTrade As New frmTradingName
        frmTrade.TreeListType = 2

        frmTrade.MdiParent = g_frmMainRibbon
        frmTrade.Show()

    End Sub
End Class
